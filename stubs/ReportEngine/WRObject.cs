// A plain stand-in for the commercial report engine's base classes: the objects of a
// layout (text, number or group), their collections and the engine's exception.
using System;
using System.Collections.Generic;
using System.Globalization;

namespace SoftWing.WingReport.Base.V31
{
	public class WRException : Exception
	{
		public WRException( string message ) : base( message ) {
		}
	}

	/// <summary>
	/// レイアウトの項目（グループなら Objects に子の項目）
	/// </summary>
	public class WRObject
	{
		public string Name;
		public string Text = "";
		public WRObjectCollection Objects = new WRObjectCollection();

		public WRObject( string name ) {
			Name = name;
		}

		public double Number {
			set { Text = value.ToString( CultureInfo.InvariantCulture ); }
		}

		internal void ClearData() {
			Text = "";
			foreach ( WRObject obj in Objects ) {
				obj.ClearData();
			}
		}
	}

	public class WRObjectCollection : List<WRObject>
	{
		public WRObject this[ string name ] {
			get { return Find( o => o.Name == name ) ?? throw new WRException( "The layout holds no object " + name ); }
		}
	}
}
