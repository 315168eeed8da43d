/*
 * Performs Windows DNS lookups through the native DnsQuery_A function in dnsapi.dll and returns
 * the host name from the head record for a PTR (Reverse) or MX query. Each public method sends one
 * query that bypasses the resolver cache and uses TCP only. It copies the returned native record
 * into a HOST_RECORD with Marshal.PtrToStructure and reads pNameHost. A nonzero status yields the
 * text "Lookup Failed." instead. The native record list is freed in a finally block only after a
 * successful query.
 */
using System;
using System.Runtime.InteropServices;


namespace Meltatro.Network.DNS
{
	public class Lookup
	{


		[StructLayout(LayoutKind.Sequential)]

			class DNS_PTR_DATA {
			public string pNameHost = null;
		}

		[StructLayout(LayoutKind.Sequential)]
			class DNS_MX_DATA {
			public string pNameHost = null;
		}

		[StructLayout(LayoutKind.Sequential)]

			class DNS_RECORD
		{

			public uint      Next = 0;
			public string	 Name = null;
			public short     Type = 0;
						
			public short     wDataLength = 0;

			public uint      Flags = 0;
			public uint      dwTtl = 0;
			public uint      dwReserved = 0;

			public string pNameHost = null;
			

		}

		
		/// <summary>
		/// Fields follow the native DNS_RECORD header in order, so pNameHost lines up with the
		/// first pointer of the record's data union, which holds the host name for PTR and MX
		/// records.
		/// </summary>
		[StructLayout(LayoutKind.Sequential)]

			class HOST_RECORD
		{

			public uint      Next = 0;
			public string	 Name = null;
			public short     Type = 0;
						
			public short     wDataLength = 0;

			public uint      Flags = 0;
			public uint      dwTtl = 0;
			public uint      dwReserved = 0;

			public string pNameHost = null;
			

		}


		private const ushort DNS_TYPE_PTR = 0x000c;
		private const ushort DNS_TYPE_MX = 0x000f;

		private const uint DNS_QUERY_USE_TCP_ONLY = 0x00000002;
		private const uint DNS_QUERY_BYPASS_CACHE = 0x00000008;
		

		[DllImport("dnsapi.dll", EntryPoint="DnsQuery_A")]
			private static extern UInt32
			DnsQuery(
					//PCTSTR
					String pszName,
					
					//WORD
					UInt16 wType,
					
					//DWORD
					UInt32 fOptions,
					
					UInt32 pExtra,
					//PDNS_RECORD *
					out IntPtr ppQueryResultsSet,
					
					//PVOID *
					UInt32 pReserved
					);
		
		[DllImport("dnsapi.dll", EntryPoint="DnsRecordListFree")]
			private static extern void
			DnsRecordListFree(
					IntPtr pRecordList,
					int FreeType
					);

		
		public static string Reverse(string target)
		{
			// Starts nonzero so that if DnsQuery throws, the finally block does not free a list
			// that was never returned.
			UInt32 status = 1;
			IntPtr lpResult = IntPtr.Zero;
			string result ="";
			

			try
			{
				status = DnsQuery(
					target, 
					DNS_TYPE_PTR, 
					DNS_QUERY_BYPASS_CACHE | DNS_QUERY_USE_TCP_ONLY, 
					0, 
					out lpResult, 
					0);

				HOST_RECORD myRecord = (HOST_RECORD) Marshal.PtrToStructure(lpResult, typeof(HOST_RECORD));
					
				if (status == 0) //SUCCESS
				{
					result = myRecord.pNameHost;
				} 
				else
				{
					result = "Lookup Failed.";
				}
			} 
			finally
			{
				if (status == 0)
				{
					// Releases the record list that DnsQuery allocated; it runs only on success,
					// because a failed query leaves no list to release.
					DnsRecordListFree(lpResult, 1);
				}
			}
			
			return result;
		}	


		public static string MX(string target)
		{
			UInt32 status = 1;
			IntPtr lpResult = IntPtr.Zero;
			string result ="";
			

			try
			{
				status = DnsQuery(
					target, 
					DNS_TYPE_MX, 
					DNS_QUERY_BYPASS_CACHE | DNS_QUERY_USE_TCP_ONLY, 
					0, 
					out lpResult, 
					0);
				

				HOST_RECORD myRecord = (HOST_RECORD) Marshal.PtrToStructure(lpResult, typeof(HOST_RECORD));
					
				// The same success check as in Reverse chooses between the record's host name and
				// the failure text.
				if (status == 0) //SUCCESS
				{
					result = myRecord.pNameHost;
				} 
				else
				{
					result = "Lookup Failed.";
				}
			} 
			finally
			{
				if (status == 0)
				{
					DnsRecordListFree(lpResult, 1);
				}
			}
			
			return result;
		}	




	}

}
