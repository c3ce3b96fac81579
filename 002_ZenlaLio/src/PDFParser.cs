/*
 * Wraps PDFBox text extraction in static helpers that each take a file path, load the PDF, build a
 * new PDFTextStripper, return one value from it and close the document in a finally block. No
 * state is shared between calls: every method opens and closes its own document, so calls can come
 * in any order and each one pays the full load cost. Only GetText hands the loaded document to the
 * stripper; the other methods read settings from a freshly built stripper.
 */
using org.apache.pdfbox.cos;
using org.apache.pdfbox.pdfparser;
using org.apache.pdfbox.pdmodel.common;
using org.apache.pdfbox.pdmodel;
using org.apache.pdfbox.util;
using java.io;

namespace ZenlaLio
{
    /// <summary>
    /// Holds no fields, and every member is static, so one call never depends on an earlier one.
    /// </summary>
    public class PDFParser
    {
        // Get the article element
        public static string GetArticleStart(string path)
        {
            // Starts as null so the finally block can tell whether loading succeeded; if load
            // throws, close is skipped and the exception reaches the caller.
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                // The stripper is never given the document here, so the returned marker is
                // whatever a new stripper holds when it is built.
                return stripper.getArticleStart();
            }
            finally
            {
                if (document != null)
                {
                    // Closing in finally frees the loaded document even when reading from the
                    // stripper throws.
                    document.close();
                }
            }
        }

        public static string GetArticleEnd(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                return stripper.getArticleEnd();
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }
        // Get the page element
        public static string GetPageStart(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                // Same pattern as the article markers: the value comes from the new stripper, not
                // from the file's pages.
                return stripper.getPageStart();
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }

        public static string GetPageEnd(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                return stripper.getPageEnd();
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }

        public static int GetStartPage(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                // Reads the start of the stripper's page range before any extraction runs, so the
                // number is the stripper's initial setting and is not counted from the loaded
                // file.
                return stripper.getStartPage();
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }

        public static int GetEndPage(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                // The end of the same initial page range; it is likewise not taken from the file's
                // page count.
                return stripper.getEndPage();
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }


        // Get the paragraph element
        public static string GetParagraphStart(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                // Paragraph markers come from the unconfigured stripper, so they match what
                // GetText would insert with its settings unchanged.
                return stripper.getParagraphStart();
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }


        public static string GetParagraphEnd(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                return stripper.getParagraphEnd();
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }


        // Extract the text
        public static string GetText(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                // The only call that passes the loaded document: the stripper walks the pages in
                // its range and builds the whole text as one string, which is complete before
                // finally closes the document.
                return stripper.getText(document);
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }

        // Extract the word separator
        public static string GetWordSeparator(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                // The separator the stripper puts between words; a new stripper is built on each
                // call, so this is its initial value.
                return stripper.getWordSeparator();
            }

            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }
        }
        // Extract the line separator
        public static string GetLineSeparator(string path)
        {
            PDDocument document = null;
            try
            {
                document = PDDocument.load(path);
                PDFTextStripper stripper = new PDFTextStripper();
                // The separator placed between lines of extracted text, read from a new stripper
                // in the same way.
                return stripper.getLineSeparator();
            }
            finally
            {
                if (document != null)
                {
                    document.close();
                }
            }

        }

    }
}
