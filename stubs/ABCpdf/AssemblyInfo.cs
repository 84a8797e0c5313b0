// Stand-in for ABCpdf (not served): FENRIZA.Shared's PDFHelper reads the bytes an XImage holds.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("FENRIZA.Shared")]
