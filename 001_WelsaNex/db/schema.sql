-- The tables and stored procedures that RegJin calls, for PostgreSQL: the SQL Server stand-in
-- (stubs/SqlServerStandIn) runs each procedure call as the function of the same name.
-- Each procedure takes the request as XML text, as RegJin sends it, and returns one value.

CREATE TABLE housing (
    person_id text PRIMARY KEY,
    location text NOT NULL
);

CREATE TABLE mugshots (
    person_id text NOT NULL,
    image bytea NOT NULL,
    taken_on date NOT NULL
);

CREATE TABLE prebookings (
    prebook_id serial PRIMARY KEY,
    case_number text,
    arrest_number text,
    first_name text,
    last_name text,
    request xml NOT NULL
);

CREATE TABLE bookings (
    person_id text NOT NULL,
    incarceration_id text NOT NULL,
    booking_number text NOT NULL,
    booked_at timestamp NOT NULL,
    PRIMARY KEY (person_id, incarceration_id)
);

-- The whole HousingQueryResponse document, or no row for a person without housing.
CREATE FUNCTION sp_RegJIN_HousingQuery(parm text) RETURNS text LANGUAGE sql AS $$
    SELECT xmlelement(name "HousingQueryResponse",
               xmlelement(name "HousingQueryResponse1",
                   xmlelement(name "HousingQueryResultPayload",
                       xmlelement(name "HqResponse", xmlattributes('http://records.example/jms/1.0' AS xmlns), h.location))))::text
    FROM housing h
    WHERE h.person_id = (xpath('//*[local-name()="PersonId"]/text()', parm::xml))[1]::text
$$;

-- The whole MugshotQueryResponse document with the person's latest mugshot, or no row.
CREATE FUNCTION sp_RegJIN_MugshotQuery(parm text) RETURNS text LANGUAGE sql AS $$
    SELECT xmlelement(name "MugshotQueryResponse",
               xmlelement(name "MugshotQueryResponse1",
                   xmlelement(name "MugshotQueryResponsePayload",
                       xmlelement(name "Mugshot", xmlattributes('http://records.example/jms/1.0' AS xmlns), translate(encode(m.image, 'base64'), E'\n', '')),
                       xmlelement(name "MugDate", xmlattributes('http://records.example/jms/1.0' AS xmlns), m.taken_on::text))))::text
    FROM mugshots m
    WHERE m.person_id = (xpath('//*[local-name()="PersonId"]/text()', parm::xml))[1]::text
    ORDER BY m.taken_on DESC
    LIMIT 1
$$;

-- Stores the prebooking and returns its id; one without arrest details is not stored (null).
CREATE FUNCTION sp_RegJIN_InsertPrebook(parm1 text) RETURNS integer LANGUAGE plpgsql AS $$
DECLARE
    request xml := parm1::xml;
    new_id integer;
BEGIN
    IF NOT xpath_exists('//*[local-name()="ArrestDetails"]', request) THEN
        RETURN NULL;
    END IF;
    INSERT INTO prebookings (case_number, arrest_number, first_name, last_name, request)
    VALUES ((xpath('//*[local-name()="ArrestDetails"]/*[local-name()="CaseNumber"]/text()', request))[1]::text,
            (xpath('//*[local-name()="ArrestDetails"]/*[local-name()="ArrestNumber"]/text()', request))[1]::text,
            (xpath('//*[local-name()="ArrestPersonType"]/*[local-name()="FirstName"]/text()', request))[1]::text,
            (xpath('//*[local-name()="ArrestPersonType"]/*[local-name()="LastName"]/text()', request))[1]::text,
            request)
    RETURNING prebook_id INTO new_id;
    RETURN new_id;
END
$$;

-- The confirmation fragment for the SOAP body, in the envelope's ns2 prefix; an unknown booking
-- is an error.
CREATE FUNCTION sp_RegJIN_BookingConfirmation(personid text, incarcerationid text) RETURNS text LANGUAGE plpgsql AS $$
DECLARE
    fragment text;
BEGIN
    SELECT xmlelement(name "ns2:BookingConfirmation",
               xmlelement(name "ns2:PersonId", b.person_id),
               xmlelement(name "ns2:IncarcerationId", b.incarceration_id),
               xmlelement(name "ns2:BookingNumber", b.booking_number),
               xmlelement(name "ns2:BookingDateTime", b.booked_at))::text
    INTO fragment
    FROM bookings b
    WHERE b.person_id = personid AND b.incarceration_id = incarcerationid;
    IF fragment IS NULL THEN
        RAISE EXCEPTION 'No booking for person % and incarceration %', personid, incarcerationid;
    END IF;
    RETURN fragment;
END
$$;
