/*
 * Writes a two-page Helvetica PDF to a temp file with PdfPig's builder, then checks three things:
 * that PDFParser extracts its text in reading order, that it reports the default stripper
 * settings, and that it throws for a path with no file.
 */
using System;
using System.IO;
using UglyToad.PdfPig.Content;
using UglyToad.PdfPig.Core;
using UglyToad.PdfPig.Fonts.Standard14Fonts;
using UglyToad.PdfPig.Writer;
using Xunit;

namespace ZenlaLio.Tests
{
    public class PDFParserTests
    {
        // Two pages; the second's lines are written bottom line first.
        private static string TwoPagePdf()
        {
            var builder = new PdfDocumentBuilder();
            var font = builder.AddStandard14Font(Standard14Font.Helvetica);
            var first = builder.AddPage(PageSize.A4);
            first.AddText("Booking report", 12, new PdfPoint(50, 700), font);
            first.AddText("Housing unit B", 12, new PdfPoint(50, 680), font);
            var second = builder.AddPage(PageSize.A4);
            // This line is written before the line at y 700 but sits below it, since PDF y
            // coordinates grow upward, so reading order must put it last.
            second.AddText("End of report", 12, new PdfPoint(50, 680), font);
            second.AddText("Page two", 12, new PdfPoint(50, 700), font);
            // A GUID name means each call writes a fresh file rather than overwriting one made by
            // another call.
            var path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".pdf");
            File.WriteAllBytes(path, builder.Build());
            return path;
        }

        [Fact]
        public void GetTextGivesWordsAndLinesInReadingOrderPageByPage()
        {
            var nl = Environment.NewLine;
            // Each line ends in a newline because lines within a page are joined by it and each
            // page is closed by the page end, which the next test shows also equals the newline.
            Assert.Equal("Booking report" + nl + "Housing unit B" + nl + "Page two" + nl + "End of report" + nl, PDFParser.GetText(TwoPagePdf()));
        }

        [Fact]
        public void SettingCallsGiveTheStripperDefaults()
        {
            var path = TwoPagePdf();
            Assert.Equal("", PDFParser.GetArticleStart(path));
            Assert.Equal("", PDFParser.GetArticleEnd(path));
            Assert.Equal("", PDFParser.GetPageStart(path));
            Assert.Equal(Environment.NewLine, PDFParser.GetPageEnd(path));
            Assert.Equal("", PDFParser.GetParagraphStart(path));
            Assert.Equal("", PDFParser.GetParagraphEnd(path));
            Assert.Equal(" ", PDFParser.GetWordSeparator(path));
            Assert.Equal(Environment.NewLine, PDFParser.GetLineSeparator(path));
            Assert.Equal(1, PDFParser.GetStartPage(path));
            Assert.Equal(int.MaxValue, PDFParser.GetEndPage(path));
        }

        [Fact]
        public void MissingFileThrows()
        {
            // ThrowsAny accepts any exception type, including subclasses, because the test doesn't
            // pin which one the parser raises.
            Assert.ThrowsAny<Exception>(() => PDFParser.GetText(Path.Combine(Path.GetTempPath(), "no-such-file.pdf")));
            Assert.ThrowsAny<Exception>(() => PDFParser.GetWordSeparator(Path.Combine(Path.GetTempPath(), "no-such-file.pdf")));
        }
    }
}
