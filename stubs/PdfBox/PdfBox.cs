// Stand-in for the parts of PDFBox 1.8 compiled for .NET that ZenlaLio's PDFParser calls, which no
// registry here serves: PDDocument.load and close, and a new PDFTextStripper's settings and
// getText. PdfPig reads the PDF. The namespaces that PDFParser only imports are declared empty;
// ZenlaLio.csproj compiles this file in, since an empty namespace counts only within one assembly.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using UglyToad.PdfPig;
using UglyToad.PdfPig.Content;

namespace java.io { }
namespace org.apache.pdfbox.cos { }
namespace org.apache.pdfbox.pdfparser { }
namespace org.apache.pdfbox.pdmodel.common { }

namespace org.apache.pdfbox.pdmodel
{
    public class PDDocument
    {
        internal PdfDocument Document { get; private set; }

        /// <summary>Throws for a missing file or one that is not a readable PDF.</summary>
        public static PDDocument load(string path) => new PDDocument { Document = PdfDocument.Open(path) };

        public void close() => Document.Dispose();
    }
}

namespace org.apache.pdfbox.util
{
    using org.apache.pdfbox.pdmodel;

    /// <summary>
    /// Holds PDFBox's defaults: nothing here sets them.
    /// </summary>
    public class PDFTextStripper
    {
        public string getArticleStart() => "";
        public string getArticleEnd() => "";
        public string getPageStart() => "";
        public string getPageEnd() => getLineSeparator();
        public string getParagraphStart() => "";
        public string getParagraphEnd() => "";
        public string getWordSeparator() => " ";
        public string getLineSeparator() => Environment.NewLine;
        public int getStartPage() => 1;
        public int getEndPage() => int.MaxValue;

        /// <summary>
        /// The text of pages getStartPage() to getEndPage(), each opened by the page start and closed by
        /// the page end: its lines joined by the line separator, each line's words by the word separator.
        /// </summary>
        public string getText(PDDocument document)
        {
            var text = new StringBuilder();
            var last = Math.Min(getEndPage(), document.Document.NumberOfPages);
            for (var number = getStartPage(); number <= last; number++)
            {
                var lines = Lines(document.Document.GetPage(number)).Select(line => string.Join(getWordSeparator(), line.Select(word => word.Text)));
                text.Append(getPageStart()).Append(string.Join(getLineSeparator(), lines)).Append(getPageEnd());
            }
            return text.ToString();
        }

        /// <summary>
        /// Reading order: words from the top down, a new line wherever a word's baseline lies more than
        /// half its height from the line's; each line from left to right.
        /// </summary>
        private static IEnumerable<IEnumerable<Word>> Lines(Page page)
        {
            var lines = new List<List<Word>>();
            foreach (var word in page.GetWords().OrderByDescending(w => w.BoundingBox.Bottom))
            {
                if (lines.Count == 0 || Math.Abs(lines[lines.Count - 1][0].BoundingBox.Bottom - word.BoundingBox.Bottom) > word.BoundingBox.Height / 2)
                    lines.Add(new List<Word>());
                lines[lines.Count - 1].Add(word);
            }
            return lines.Select(line => line.OrderBy(w => w.BoundingBox.Left));
        }
    }
}
