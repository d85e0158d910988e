/*
 * Names every field of a broadcast message record as a static key string, and adds a parameter
 * count and the request path for the broadcast servlet. The keys cover the sender, the direction,
 * source and destination, the instrument the message concerns, exchange codes, timing, and the
 * usual audit and spare columns. No method reads or checks these values here; they only supply
 * shared text to other code. Because the fields are not readonly, any of them can be reassigned at
 * run time.
 */
namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	BROADCASTMESSAGE Bean class.
	/// </summary>
	public class BroadcastMessageBean 
	{
		public static string f_Id                	 		 = "BMID";
		public static string f_USID                				 = "BMUSID";
		public static string f_USBackOfficeId   	   		 = "BMUSBackOfficeId";
		public static string f_MessageId         	   		= "BMMessageId";
		public static string f_TableName         	    		= "BMTableName";
		public static string f_Direction             		 	= "BMDirection";
		public static string f_Source         	    				= "BMSource";
		public static string f_Destination         	   		= "BMDestination";
		public static string f_Segment                		 = "BMSegment";
		/// <summary>
		/// NSE and ZALVITRO token keys sit next to the generic Token, so a message can carry either
		/// exchange code.
		/// </summary>
		public static string f_NseToken         	   		 = "BMNSEToken";
		public static string f_ZalvitroToken         	   		 = "BMBSEToken";
		public static string f_Token       		          = "BMToken";
		public static string f_IsIn       	  					= "BMISIN";
		public static string f_InstrumentType         = "BMInstrumentType";
		public static string f_Symbol                	   = "BMSymbol";
		public static string f_Series                		  = "BMSeries";
		public static string f_ExpiryDate         	    = "BMExpiryDate";
		public static string f_StrikePrice         	   = "BMStrikePrice";
		public static string f_OptionType         	    = "BMOptionType";
		public static string f_MessageType         	   = "BMMessageType";
		public static string f_Type         	   					= "BMType";
		public static string f_ExchangeId         	   	= "MBExchangeId";
		public static string f_MarketId          	    	= "MBMarketId";
		public static string f_SegmentId         	   		= "MBSegmentId";
		public static string f_BuySell         	 		  = "MBBuySell";
		public static string f_TimeStamp         	  		 = "BMTimestamp";
		public static string f_LogTime        	   			 = "BMLogTime";
		public static string f_AlphaChar         	   		= "BMAlphaChar";
		public static string f_TransactionCode            = "BMTransactionCode";
		public static string f_ErrorCode         	   		= "BMErrorCode";
		public static string f_Timestamp1         	   		 = "BMTimestamp1";
		public static string f_Timestamp2         	   		 = "BMTimestamp2";
		public static string f_BranchId         	 	  		= "BMBranchId";
		public static string f_BrokerNumber         	   	= "BMBrokerNumber";
		public static string f_ActionCode         	   	 = "BMActionCode";
		public static string f_Message         	    	= "BMMessage";
		/// <summary>
		/// CreatedBy and LastUpdatedBy each have a LoginId twin, so a record carries two keys for
		/// its author and two for its last editor.
		/// </summary>
		public static string f_CreatedBy	                 = "BMCreatedBy";
		public static string f_CreatedByLoginId         	 = "MBCreatedByLoginId";
		public static string f_CreatedAt			       =	"BMCreatedAt";
		public static string f_LastUpdatedBy			    = "BMLastUpdatedBy";
		public static string f_LastUpdatedByLoginId     	 = "MBLastUpdatedByLoginId";
		public static string f_LastUpdatedAt			    = "BMLastUpdatedAt";
		/// <summary>
		/// Field1 to Field4 are spare keys that this class gives no fixed meaning; RowState closes
		/// the list, as in the other record classes here.
		/// </summary>
		public static string f_Field1				   			 = "BMFIELD1";
		public static string f_Field2				     		 = "BMFIELD2";
		public static string f_Field3				     		 = "BMFIELD3";
		public static string f_Field4				    		 = "BMFIELD4";
		public static string f_RowState			    			 = "BMROWSTATE";
		
		/// <summary>
		/// A literal kept by hand, not counted from the keys above; changing the key list does not
		/// change it.
		/// </summary>
		public static int NUMBER_OF_BROADCASTMESSAGE_PARAMETERS = 39;
		
		/// <summary>
		/// Unlike the bare SERVLET_NAME values in the other classes, this one starts with a slash,
		/// so it can be appended to a base path without adding a separator.
		/// </summary>
		public static string URL_BROADCAST_SERVLET = "/BroadcastServlet";
	}
}
