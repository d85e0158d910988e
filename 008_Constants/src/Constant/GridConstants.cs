/*
 * Gathers what the MW grid shares: the name of its color settings file, the key strings for each
 * font and color setting, enums for cell data types, tick states, alignment, fill style and
 * sorting, and int and string constants for layout and grid kind. The setting keys are static
 * fields that code can reassign at run time. The const members are fixed at compile time and
 * copied into any code that uses them.
 */
namespace Constant
{
	/// <summary>
	/// DESCRIPTION		:	GridConstants - Holds the constant contents used by the MW Grid.
	/// </summary>
	public class GridConstants
	{
		public static string FILE_NAME = "ColorSettings.txt";
		public static string GridFont = "GridFont";
		public static string RowSelectBGColor = "RowSelectBGColor";
		public static string CellSelectBGColor = "CellSelectBGColor";
		public static string ScripAlertBGColor = "ScripAlertBGColor";
		/// <summary>
		/// The key text is GridBGColor, not BGColor, so a setting is looked up by this value and
		/// not by the field name.
		/// </summary>
		public static string BGColor = "GridBGColor";
		public static string FGColor = "GridFGColor";
		public static string UpFillBGColor = "CellUpFillBGColor";
		public static string UpBorderBGColor = "CellUpBorderBGColor";
		public static string UpFillFGColor = "CellUpFillFGColor";
		public static string UpBorderFGColor = "CellUpBorderFGColor";
		public static string UpFontColor = "CellUpFontColor";
		public static string DownFillFGColor = "CellDownFillFGColor";
		public static string DownBorderFGColor = "CellDownBorderFGColor";
		public static string DownFillBGColor = "CellDownFillBGColor";
		public static string DownBorderBGColor = "CellDownBorderBGColor";
		public static string DownFontColor = "CellDownFontColor";
		public static string NochangeFillBGColor = "CellNochangeFillBGColor";
		public static string NochangeBorderBGColor = "CellNochangeBorderBGColor";
		public static string NochangeFillFGColor = "CellNochangeFillFGColor";
		public static string NochangeBorderFGColor = "CellNochangeBorderFGColor";
		public static string NoChangeFontColor = "CellNoChangeFontColor";
		public static string MWTickStyle = "MWTickStyle";

		public enum DataType
		{
			DATA_TYPE_ALPHA, DATA_TYPE_STRING, DATA_TYPE_INTEGER, DATA_TYPE_DOUBLE, DATA_TYPE_DATE, DATA_TYPE_DATE_TIME, DATA_TYPE_TIME,
				DATA_TYPE_PURE_DATE, DATA_TYPE_PURE_DATE_TIME, DATA_TYPE_PURE_TIME, DATA_TYPE_EXPIRY_DATE,DATA_TYPE_BOOLEAN
		}
		public enum CellState
		{
			NONE, Up, DOWN, NOCHANGE
		}
		public enum TextAlignment
		{LEFT, CENTER=2, RIGHT=1}
		public enum FillStyleBorder
		{ ONLYFONTCOLOR, FILLBORDER, FILLBACKGROUND }
		public enum SortDirection {NONE, ASCENDING, DESENDING}
		/// <summary>
		/// Numbering starts at 1, so default(SortType), which is 0, matches no named member.
		/// </summary>
		public enum SortType {NoSort=1, FixedPeriodBased=2, OnEveryTick=3}
		public const int KEYPRESS_DURATION = 1;
		public const string TYPE_ONE = "1";
		public const string TYPE_TWO = "2";
		public const string TYPE_THREE = "3";
		public const int SIDE_BY_SIDE=2;
		public const int ONE_BELOW_OTHER=1;
		public const int NORMAL_MW=0;
		/// <summary>
		/// ARBITRAGE_MW shares the value 1 with ONE_BELOW_OTHER, so an int alone does not tell a
		/// grid kind from a layout.
		/// </summary>
		public const int ARBITRAGE_MW=1;
		public const int GENERICARBITRAGE_MW=2;
	}
}
