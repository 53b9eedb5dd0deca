/*
 * Checks two behaviours of Report: IsValidParams must accept a path plus the conditions each
 * report type needs and reject blanks or the None type, and FileName must hand back its dots as
 * underscores.
 */
using Xunit;

namespace Sample.Tests
{
	public class ReportTests
	{
		/// <summary>
		/// Fills Condition1 to Condition3 from the given strings in order and leaves the rest null,
		/// so passing two strings tests a missing third condition.
		/// </summary>
		private static Report Params( Report.Type type, string path, params string[] conditions ) {
			Report r = new Report();
			r.ReportType = type;
			r.ReportPath = path;
			r.Condition1 = conditions.Length > 0 ? conditions[0] : null;
			r.Condition2 = conditions.Length > 1 ? conditions[1] : null;
			r.Condition3 = conditions.Length > 2 ? conditions[2] : null;
			return r;
		}

		[Fact]
		public void IsValidParamsAsksForEachTypesParameters() {
			Assert.False( Params( Report.Type.None, "/site", "2020", "K1", "K2" ).IsValidParams() );
			Assert.True( Params( Report.Type.Type1, "/site", "2020", "K1" ).IsValidParams() );
			Assert.False( Params( Report.Type.Type1, "/site", "", "K1" ).IsValidParams() );
			Assert.False( Params( Report.Type.Type1, "", "2020", "K1" ).IsValidParams() );
			Assert.True( Params( Report.Type.Type2, "/site", "2020", "K1", "K2" ).IsValidParams() );
			Assert.False( Params( Report.Type.Type2, "/site", "2020", "K1", "" ).IsValidParams() );
			Assert.False( Params( Report.Type.Type2, "/site", "2020", "K1" ).IsValidParams() );
		}

		[Fact]
		public void FileNameTurnsDotsIntoUnderscores() {
			Report r = new Report();
			r.FileName = "list.2020.1";
			Assert.Equal( "list_2020_1", r.FileName );
		}
	}
}
