// Stand-in for QWhale.Syntax's Parser and Lexer and the lexer scheme a parser loads: the scheme is
// kept as the XML document read from the file (a missing or malformed file throws).
using System.Xml.Linq;

namespace QWhale.Syntax
{
    public class Parser
    {
        public Lexer.Scheme Scheme { get; } = new Lexer.Scheme();
    }
}

namespace QWhale.Syntax.Lexer
{
    public class Lexer { }

    public class Scheme
    {
        XDocument document = new XDocument(new XElement("LexScheme"));

        public void LoadFile(string fileName) => document = XDocument.Load(fileName);

        public void SaveFile(string fileName) => document.Save(fileName);
    }
}
