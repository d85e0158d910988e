/*
 * Names the columns of a formula record and, through the nested enum, gives each column a fixed
 * ordinal position.
 */
using System;


namespace Constants
{
	public class Formula
	{
		public static  String f_Id  ="FMID";	
		public static  String f_UsBackOfficeid  ="FMUSBackOfficeID";	
		public static  String f_Name  ="FMName";
		public static  String f_FormuLa  ="FMFormula";
		public static  String f_NoofleGs  ="FMNoOfLegs";
		public static  String f_CreatedBy  ="FMCreatedBy";
		public static  String f_CreatedAt  ="FMCreatedAt";
		public static  String f_LastUpdatedBy  ="FMLastUpdatedBy";
		public static  String f_LastUpdatedAt  ="FMLastUpdatedAt";
		public static  String f_Field1  ="FMFIELD1";
		public static  String f_Field2  ="FMFIELD2";
		public static  String f_Field3  ="FMFIELD3";
		public static  String f_Field4  ="FMFIELD4";
		public static  String f_RowState  ="FMROWSTATE";	

		/// <summary>
		/// Ordinals count from zero in declaration order, so FMID is 0 and FMROWSTATE is 13.
		/// FMUSBACKOFFICEID comes last at 14, even though its key f_UsBackOfficeid is declared
		/// second above.
		/// </summary>
		public enum FORMULA_PRE_EDIT_SEQUENCE
        {
				FMID				,
				FMUSID				,
				FMName				,
				FMFormula			,
				FMNoOfLegs			,
				FMCreatedBy			,
				FMCreatedAt			,
				FMLastUpdatedBy		,
				FMLastUpdatedAt		,
				FMFIELD1			,
				FMFIELD2			,
				FMFIELD3			,
				FMFIELD4			,				
				FMROWSTATE			,
				FMUSBACKOFFICEID,
        };
	}
}
