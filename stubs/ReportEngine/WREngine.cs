// A plain stand-in for the commercial report engine: it reads a layout in its own plain
// text format, keeps the values set on its objects and writes one PDF page per ReportPrint
// (a blank page when nothing was printed, as a PDF needs one).
// Layout: "layer N" starts layer N; every other line names an object of that layer, and the
// names after the first on a line are the objects nested in that group; # starts a comment.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using SoftWing.WingReport.Base.V31;

namespace SoftWing.WingReport.V31
{
	public class WREngine
	{
		public WRReport LoadReport( string path ) {
			if ( !File.Exists( path ) ) {
				throw new WRException( "No layout " + path );
			}
			WRReport rep = new WRReport();
			WRObject layer = null;
			foreach ( string line in File.ReadAllLines( path ) ) {
				string[] names = line.Split( new char[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries );
				if ( names.Length == 0 || names[0].StartsWith( "#" ) ) {
					continue;
				}
				if ( names[0] == "layer" ) {
					layer = new WRObject( names[1] );
					rep.Layers[ int.Parse( names[1] ) ] = layer;
					continue;
				}
				WRObject obj = new WRObject( names[0] );
				for ( int i = 1; i < names.Length; i++ ) {
					obj.Objects.Add( new WRObject( names[i] ) );
				}
				layer.Objects.Add( obj );
			}
			return rep;
		}

		public WRPDFFile CreatePDF( string option ) {
			return new WRPDFFile();
		}

		public void Dispose() {
		}
	}

	public class WRReport
	{
		/// <summary>
		/// 番号ごとのレイヤ（Objects にその項目）
		/// </summary>
		public SortedDictionary<int, WRObject> Layers = new SortedDictionary<int, WRObject>();

		public void ClearData() {
			foreach ( WRObject layer in Layers.Values ) {
				layer.ClearData();
			}
		}

		public void Dispose() {
		}
	}

	public class WRPDFFile
	{
		private string Path;
		private List<string> Pages = new List<string>();

		public void OpenPDFFile( string path, bool overwrite ) {
			Path = path;
			Pages.Clear();
		}

		/// <summary>
		/// 1ページ：項目ごとに1行、名前と値（グループは子の値を並べる）
		/// </summary>
		public void ReportPrint( WRReport rep ) {
			StringBuilder page = new StringBuilder( "BT /F1 10 Tf 15 TL 40 800 Td" );
			foreach ( WRObject layer in rep.Layers.Values ) {
				foreach ( WRObject obj in layer.Objects ) {
					string line = obj.Name + ": " + obj.Text;
					foreach ( WRObject child in obj.Objects ) {
						line += "  " + child.Text;
					}
					page.Append( " <" );
					foreach ( char c in line ) {
						page.Append( ( (int)c ).ToString( "X4" ) );
					}
					page.Append( "> Tj T*" );
				}
			}
			Pages.Add( page.Append( " ET" ).ToString() );
		}

		/// <summary>
		/// PDFの書き出し（日本語は埋め込まないCIDフォント、UniJIS-UCS2-H）、印刷がなければ白紙1ページ
		/// </summary>
		public void ClosePDFFile() {
			if ( Pages.Count == 0 ) {
				Pages.Add( "" );
			}
			string kids = "";
			for ( int i = 0; i < Pages.Count; i++ ) {
				kids += ( 6 + 2 * i ) + " 0 R ";
			}
			List<string> objs = new List<string> {
				"<< /Type /Catalog /Pages 2 0 R >>",
				"<< /Type /Pages /Kids [ " + kids + "] /Count " + Pages.Count + " >>",
				"<< /Type /Font /Subtype /Type0 /BaseFont /HeiseiKakuGo-W5 /Encoding /UniJIS-UCS2-H /DescendantFonts [ 4 0 R ] >>",
				"<< /Type /Font /Subtype /CIDFontType0 /BaseFont /HeiseiKakuGo-W5 /CIDSystemInfo << /Registry (Adobe) /Ordering (Japan1) /Supplement 2 >> /FontDescriptor 5 0 R /DW 1000 /W [ 1 95 500 ] >>",
				"<< /Type /FontDescriptor /FontName /HeiseiKakuGo-W5 /Flags 4 /FontBBox [ -92 -250 1010 922 ] /ItalicAngle 0 /Ascent 880 /Descent -120 /CapHeight 740 /StemV 114 >>"
			};
			foreach ( string page in Pages ) {
				objs.Add( "<< /Type /Page /Parent 2 0 R /MediaBox [ 0 0 595 842 ] /Resources << /Font << /F1 3 0 R >> >> /Contents " + ( objs.Count + 2 ) + " 0 R >>" );
				objs.Add( "<< /Length " + page.Length + " >>\nstream\n" + page + "\nendstream" );
			}
			StringBuilder pdf = new StringBuilder( "%PDF-1.4\n" );
			StringBuilder xref = new StringBuilder( "xref\n0 " + ( objs.Count + 1 ) + "\n0000000000 65535 f \n" );
			for ( int i = 0; i < objs.Count; i++ ) {
				xref.Append( pdf.Length.ToString( "D10" ) ).Append( " 00000 n \n" );
				pdf.Append( i + 1 ).Append( " 0 obj\n" ).Append( objs[i] ).Append( "\nendobj\n" );
			}
			int start = pdf.Length;
			pdf.Append( xref ).Append( "trailer\n<< /Size " + ( objs.Count + 1 ) + " /Root 1 0 R >>\nstartxref\n" + start + "\n%%EOF\n" );
			File.WriteAllText( Path, pdf.ToString(), Encoding.ASCII );
		}

		public void Dispose() {
		}
	}
}
