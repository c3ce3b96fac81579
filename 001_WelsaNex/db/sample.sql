-- Sample records for trying the service: one booked person with housing and a mugshot.
INSERT INTO housing (person_id, location) VALUES ('P1001', 'Main Jail / Unit B / Cell 12');
INSERT INTO mugshots (person_id, image, taken_on) VALUES ('P1001', '\x89504e470d0a1a0a', '2026-03-14');
INSERT INTO bookings (person_id, incarceration_id, booking_number, booked_at) VALUES ('P1001', 'I2001', 'B-2026-0042', '2026-03-14 09:30:00');
