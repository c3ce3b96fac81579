/*
 * Takes the PDF path from the first command-line argument and writes the extracted text, then
 * every setting getter's value, to the console.
 */
using System;

// Prints what each PDFParser call returns for the PDF named on the command line.
namespace ZenlaLio.Example
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            // With no arguments, indexing args throws IndexOutOfRangeException before anything is
            // printed.
            var path = args[0];
            Console.WriteLine("Text:");
            Console.Write(PDFParser.GetText(path));
            // Quotes around each value show empty strings and whitespace separators, such as a
            // single space, that would otherwise be invisible.
            Console.WriteLine($"Word separator: \"{PDFParser.GetWordSeparator(path)}\"");
            Console.WriteLine($"Line separator: \"{PDFParser.GetLineSeparator(path)}\"");
            Console.WriteLine($"Article start/end: \"{PDFParser.GetArticleStart(path)}\" \"{PDFParser.GetArticleEnd(path)}\"");
            Console.WriteLine($"Page start/end: \"{PDFParser.GetPageStart(path)}\" \"{PDFParser.GetPageEnd(path)}\"");
            Console.WriteLine($"Paragraph start/end: \"{PDFParser.GetParagraphStart(path)}\" \"{PDFParser.GetParagraphEnd(path)}\"");
            Console.WriteLine($"Start/end page: {PDFParser.GetStartPage(path)} {PDFParser.GetEndPage(path)}");
        }
    }
}
