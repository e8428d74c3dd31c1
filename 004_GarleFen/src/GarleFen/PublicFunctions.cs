/*
 * Wraps a WCF symbol-library service client so a library updater can query and download symbol
 * data. OpenClient first runs ProxyChecking to set up the process-wide default web proxy, then
 * opens the shared client field that every fetch method uses, and CloseClient releases it, so
 * calls must run between those two. Each fetch builds a request, blocks on the reply, and turns
 * XML payloads into DataTables or wraps returned arrays in BindingLists. No fetch throws to its
 * caller: failures set an ExceptionOccurred/ServiceEx pair, either through ref parameters or on
 * PublicModule. Callers must check that flag, because the fallback values (null, 0, "0", default
 * DateTime) can look like real results.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Net;
using HyDrawLibraryManager_Utility;
using HyDrawOnlineService;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;
namespace GarleFen
{
	public class PublicFunctions
	{
		private string msgboxCaption;
		/// <summary>
		/// Set by OpenClient and set to null by CloseClient; every fetch method dereferences it, so
		/// none works unless OpenClient has succeeded first.
		/// </summary>
		private HyDrawDataServiceClient client;
		private ResManager oResManager;
		/// <summary>
		/// Sent together with passWord on both this client and the probe client that ProxyChecking
		/// opens.
		/// </summary>
		private string userName = "HyDrawUser";

		private string passWord = "<service-password>";
		/// <summary>
		/// Returns true once the channel is open; on any failure, including one raised during proxy
		/// setup, it returns false and fills the ref pair. ExceptionOccurred is only ever set to
		/// true here, so the caller must reset it before the call.
		/// </summary>
		public bool OpenClient(ref bool ExceptionOccurred, ref Exception ServiceEx)
		{
			client = JalnoVikOnlineServiceClientConfigurator.GetConfiguredClient();
			try
			{
				// Runs before Open so the default proxy and its credentials are already in place
				// when the channel first connects.
				ProxyChecking();
				client.ClientCredentials.UserName.UserName = userName;
				client.ClientCredentials.UserName.Password = passWord;
				client.Open();
				return true;
			}
			catch (Exception eX)
			{
				ExceptionOccurred = true;
				ServiceEx = eX;
				return false;
			}
		}
		public bool Testing()
		{
			bool result = false;
			return result;
		}
		public void CloseClient()
		{
			// Only a faulted or opened channel is closed, and any error from Close is swallowed,
			// so a channel that is still being created is simply dropped when the field is
			// cleared.
			if (client.State == System.ServiceModel.CommunicationState.Faulted | client.State == System.ServiceModel.CommunicationState.Opened)
			{
				try
				{
					client.Close();
				}
				catch (Exception)
				{
				}
			}
			// Clearing the field means a later fetch needs a fresh OpenClient call.
			client = null;
		}
		/// <summary>
		/// Reports failure through the ref pair; ServiceEx holds the service exception itself.
		/// </summary>
		public DataTable GetComponentTypes(ref bool ExceptionOccurred, int ApplicationID, ref Exception ServiceEx)
		{
			ExceptionOccurred = Conversions.ToBoolean(0);
			DataTable result = null;
			try
			{
				GetComponentTypesWithSymbol_UNIResponse response = client.GetComponentTypesWithSymbol_UNI(new GetComponentTypesWithSymbol_UNIRequest(PublicModule.HyDrawSerialNo, ApplicationID, false, PublicModule.oUtility.Language));
				// The reply's Any1 node carries the rows as XML; its inner XML is what
				// PublicModule.ConvertXmlToDataTable parses.
				result = PublicModule.ConvertXmlToDataTable(response.GetComponentTypesWithSymbol_UNIResult.Any1.InnerXml);
			}
			catch (Exception eX)
			{
				ExceptionOccurred = true;
				ServiceEx = eX;
			}
			return result;
		}
		/// <summary>
		/// Same shape as the overload above, but failures go to the shared
		/// PublicModule.ExceptionOccurred/ServiceEx, and the client state is logged first.
		/// </summary>
		public DataTable GetComponentTypes()
		{
			PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
			DataTable result = null;
			try
			{
				GetComponentTypesWithSymbolResponse response = client.GetComponentTypesWithSymbolAsync(new GetComponentTypesWithSymbolRequest(1)).Result;
				result = PublicModule.ConvertXmlToDataTable(response.GetComponentTypesWithSymbolResult.Any1.InnerXml);
			}
			catch (Exception eX)
			{
				PublicModule.log("exc : " + client.State.ToString());
				PublicModule.ExceptionOccurred = true;
				PublicModule.ServiceEx = eX;
			}
			return result;
		}
		/// <summary>
		/// Returns the count of changed symbols since UpdatedServerDateStored. On failure it
		/// returns 0, which only the PublicModule flag tells apart from "no updates".
		/// </summary>
		public int GetNumberOfUpdates(string LibraryName, DateTime UpdatedServerDateStored, ref DateTime LastModifiedDateOnServer)
		{
			try
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
				PublicModule.log("GetNumberOfupdates : " + client.State.ToString());
				return client.TotalUpdatedSymbolsAsync(new TotalUpdatedSymbolsRequest(LibraryName, UpdatedServerDateStored, LastModifiedDateOnServer)).Result.TotalUpdatedSymbolsResult;
			}
			catch (Exception eX)
			{
				PublicModule.log("exc : " + client.State);
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(1);
				PublicModule.ServiceEx = eX;
				return 0;
			}
		}
		public BindingList<ImageData> FetchImageAndMenudataServices(string HyDrawSerialNo, ref bool ExceptionOccurred, ref Exception ServiceEx, string LibraryName, ref DataTable tempMenuDataTable, DateTime UpdatedServerDate, string DiskID)
		{
			return null;
		}
		public BindingList<VisioFilesData> FetchUpdatedVisioFilesServices(ref bool ExceptionOccurred, ref Exception ServiceEx, string Libraryname, object[] CollArray, bool IsWholeLibUpdated, DateTime UpdatedServerDate, bool IsVisioFile)
		{
			return null;
		}

		public DataTable FetchDatabaseForModifiedSymbolsAndServerDate(string HyDrawSerialNo, ref bool ExceptionOccurred, ref Exception ServiceEx, string librarayName, object CollArray, bool IsWholeLibUpdated, ref DateTime UpdatedServerDate, string DiskID)
		{
			return null;
		}
		public BindingList<VisioFilesData> FetchNewVisioFilesService(ref bool ExceptionOccurred, ref Exception ServiceEx, string libraryName, object[] CollDrNamesArray, bool IsWholeLibUpdated, DateTime UpdatedServerDate, bool IsVisioFile)
		{
			return null;
		}
		public DataTable FetchDatabaseForNewSymbolsAndServerDate(string HyDrawSerialNo, ref bool ExceptionOccurred, ref Exception ServiceEx, string librarayName, object[] CollArray, bool IsWholeLibUpdated, ref DateTime UpdatedServerDate, string DiskID)
		{
			return null;
		}
		/// <summary>
		/// Configures proxy use for the whole process. When bypass-on-local is off, stored
		/// credentials are attached to the existing system proxy. When it is on, a probe connection
		/// is opened, and only if that fails with a protocol or endpoint error is an explicit proxy
		/// built from the stored address and port and installed as the default.
		/// </summary>
		public void ProxyChecking()
		{
			string proxyAddress = "";
			string proxyPort = "";
			string proxyUsername = "";
			string proxyPassword = "";
			string proxyDomainUnused = "";
			string proxyAuthTypeScheme = "";
			bool bypassProxyOnLocal = false;
			bool ProxyRequiresAuthentication = true;
			string proxyurl = "";
			bool isExecuted = false;
			bool iscatched = false;

			CUtility ocUtility = new CUtility();
			// Fills all six settings through ref arguments; the locals above are just their
			// starting values.
			ocUtility.ReadProxySettings(ref proxyAddress, ref proxyPort, ref proxyUsername, ref proxyPassword, ref bypassProxyOnLocal, ref ProxyRequiresAuthentication);
			ocUtility = null;
			if (!bypassProxyOnLocal)
			{
				if (ProxyRequiresAuthentication)
				{
					// Only credentials change here; the default proxy keeps its own address.
					NetworkCredential credential = new NetworkCredential(proxyUsername, proxyPassword);
					WebRequest.DefaultWebProxy.Credentials = credential;
				}
			}
			else
			{
				// A separate throwaway client is used for the probe so the shared client field is
				// left untouched.
				HyDrawDataServiceClient client1 = JalnoVikOnlineServiceClientConfigurator.GetConfiguredClient();
				if (client1 == null)
				{
					// Without a configured client the updater cannot work, so the application is
					// told to exit.
					System.Windows.Forms.Application.Exit();
					return;
				}

				try
				{
					client1.ClientCredentials.UserName.UserName = userName;
					client1.ClientCredentials.UserName.Password = passWord;
					client1.Open();
					isExecuted = true;
				}
				catch (Exception ee)
				{
					Exception excp = ee;
					// Matched by type name, so only these two failures switch to an explicit
					// proxy. Any other probe error is swallowed and leaves the default proxy
					// unchanged.
					if (excp.GetType().Name == "ProtocolException" | excp.GetType().Name == "EndpointNotFoundException")
					{
						iscatched = true;
					}
				}
				finally
				{
					if (client1.State == System.ServiceModel.CommunicationState.Faulted)
					{
						client1.Abort();
					}
					else if (client1.State == System.ServiceModel.CommunicationState.Opened)
					{
						client1.Close();
					}
				}

				if (iscatched)
				{
					// Conversions.ToInteger maps true to a nonzero value, so this branch runs only
					// when no authentication is needed, and blank credentials are then sent.
					if (Conversions.ToInteger(ProxyRequiresAuthentication) == 0)
					{
						proxyUsername = "";
						proxyPassword = "";
					}
					else
					{
					}
					if (proxyAddress.Contains("http://"))
					{
						proxyurl = proxyAddress + ":" + proxyPort + "/";
					}
					else
					{
						proxyurl = "http://" + proxyAddress + ":" + proxyPort + "/";
					}

					Uri uri;
					uri = new Uri(proxyurl);
					// The true argument makes requests to local addresses skip this proxy.
					WebProxy WProxy = new WebProxy(uri, true);
					NetworkCredential ProxyCredentials = new NetworkCredential(proxyUsername, proxyPassword);

					WProxy.Credentials = ProxyCredentials;
					WebRequest.DefaultWebProxy = WProxy;

				}
			}

			// Clears the process-wide setting so HTTP requests send their body at once instead of
			// first waiting for a 100-Continue reply, which some proxies never send.
			if (System.Net.ServicePointManager.Expect100Continue)
			{
				System.Net.ServicePointManager.Expect100Continue = false;
			}
		}


		// Constructor
		public PublicFunctions()
		{
			// Resolves the message-box caption once from localized resources.
			oResManager = new ResManager();
			msgboxCaption = oResManager.GetString("HydrawUpdateSymbolLibrary");
		}
		/// <summary>
		/// Makes two service calls in sequence. tempMenuDataTable is assigned after the first call,
		/// so if the image call then fails, the caller gets null but still holds the new menu
		/// table. The new and modified symbol tables become the DTO arrays that select which images
		/// come back.
		/// </summary>
		public BindingList<ImageData> FetchImageAndMenudataServices_new(ref bool ExceptionOccurred, ref Exception ServiceEx, string LibraryName, ref DataTable tempMenuDataTable, DataTable NewDataTable, DataTable ModifyDatatatble, DataTable NewAndModifiedSymbolsDT)
		{
			ExceptionOccurred = Conversions.ToBoolean(0);
			BindingList<ImageData> dataList = new BindingList<ImageData>();
			try
			{
				FetchMenuDataTableResponse response = client.FetchMenuDataTable(new FetchMenuDataTableRequest(PublicModule.HyDrawSerialNo, LibraryName, PublicModule.DiskID));
				tempMenuDataTable = PublicModule.ConvertXmlToDataTable(response.FetchMenuDataTableResult.Any1.InnerXml);
				// The reply's array is wrapped directly in the BindingList, so this list contains
				// exactly the images the service returned.
				dataList = new BindingList<ImageData>(client.FetchImages_2025(new FetchImages_2025Request(LibraryName, PublicModule.ConvertDataTableToDTOMenuData(NewDataTable).ToArray(), PublicModule.ConvertDataTableToDTOMenuData(ModifyDatatatble).ToArray())).FetchImages_2025Result);
			}
			catch (Exception ex)
			{
				ExceptionOccurred = true;
				ServiceEx = ex;
				dataList = null;
			}
			return dataList;
		}
		/// <summary>
		/// Calls the synchronous service operation, so ServiceEx receives the service exception
		/// itself rather than an AggregateException. The modified-symbol table becomes the DTO
		/// array sent with the request.
		/// </summary>
		public BindingList<VisioFilesData> FetchUpdatedVisioFilesServices_new(ref bool ExceptionOccurred, ref Exception ServiceEx, string Libraryname, object[] CollArray, bool IsWholeLibUpdated, DataTable ModifiedSymbolDT, bool IsVisioFile)
		{
			ExceptionOccurred = Conversions.ToBoolean(0);
			BindingList<VisioFilesData> dataList = new BindingList<VisioFilesData>();
			try
			{
				dataList = new BindingList<VisioFilesData>(client.FetchUpdatedVisioFiles_2025(new FetchUpdatedVisioFiles_2025Request(Libraryname, CollArray, IsWholeLibUpdated, PublicModule.ConvertDataTableToDTOMenuData(ModifiedSymbolDT).ToArray(), IsVisioFile)).FetchUpdatedVisioFiles_2025Result);
			}
			catch (Exception ex)
			{
				ExceptionOccurred = true;
				ServiceEx = ex;
				dataList = null;
			}

			return dataList;
		}
		/// <summary>
		/// Returns the modified-symbol rows parsed from the reply's XML, or null on failure.
		/// ExceptionOccurred is reset on entry, but ServiceEx keeps any earlier exception after a
		/// successful call.
		/// </summary>
		public DataTable FetchDatabaseForModifiedSymbolsAndServerDate_new(string HyDrawSerialNo, ref bool ExceptionOccurred, ref Exception ServiceEx, string librarayName, object[] CollArray, bool IsWholeLibUpdated, string DiskID, DataTable ModifiedSymbolDT)
		{

			DataTable dt = new DataTable();
			ExceptionOccurred = false;
			try
			{
				var response = client.FetchDatabaseForModifiedSymbolsAndServerDate_2025(new FetchDatabaseForModifiedSymbolsAndServerDate_2025Request
			(HyDrawSerialNo, librarayName, CollArray, IsWholeLibUpdated, DiskID, PublicModule.ConvertDataTableToDTOMenuData(ModifiedSymbolDT).ToArray())).FetchDatabaseForModifiedSymbolsAndServerDate_2025Result;

				dt = PublicModule.ConvertXmlToDataTable(response.Any1.InnerXml);
			}
			catch (Exception ex)
			{
				ExceptionOccurred = true;
				ServiceEx = ex;
				dt = null;
			}

			return dt;
		}
		/// <summary>
		/// Differs from FetchNewVisioFilesService_new1 only in where the new-symbol table comes
		/// from: this one reads the shared PublicModule.NewsymbolDT, which must be filled before
		/// the call.
		/// </summary>
		public BindingList<VisioFilesData> FetchNewVisioFilesService_new(ref bool ExceptionOccurred, ref Exception ServiceEx, string libraryName, object[] CollDrNamesArray, bool IsWholeLibUpdated, bool IsVisioFile)
		{
			BindingList<VisioFilesData> dataList = new BindingList<VisioFilesData>();
			ExceptionOccurred = false;
			try
			{
				dataList = new BindingList<VisioFilesData>(client.FetchNewVisioFiles_2025(new FetchNewVisioFiles_2025Request(libraryName, CollDrNamesArray, IsWholeLibUpdated, PublicModule.ConvertDataTableToDTOMenuData(PublicModule.NewsymbolDT).ToArray(), IsVisioFile)).FetchNewVisioFiles_2025Result);
			}
			catch (Exception ex)
			{
				ExceptionOccurred = true;
				ServiceEx = ex;
				dataList = null;
			}
			return dataList;
		}
		/// <summary>
		/// Takes the new-symbol table as an argument, so it does not depend on
		/// PublicModule.NewsymbolDT being set.
		/// </summary>
		public BindingList<VisioFilesData> FetchNewVisioFilesService_new1(ref bool ExceptionOccurred, ref Exception ServiceEx, string libraryName, object[] CollDrNamesArray, bool IsWholeLibUpdated, DataTable NewSymbolDT, bool IsVisioFile)
		{

			BindingList<VisioFilesData> dataList = new BindingList<VisioFilesData>();
			ExceptionOccurred = false;
			try
			{
				dataList = new BindingList<VisioFilesData>(client.FetchNewVisioFiles_2025(new FetchNewVisioFiles_2025Request(libraryName, CollDrNamesArray, IsWholeLibUpdated, PublicModule.ConvertDataTableToDTOMenuData(NewSymbolDT).ToArray(), IsVisioFile)).FetchNewVisioFiles_2025Result);
			}
			catch (Exception ex)
			{
				ExceptionOccurred = true;
				ServiceEx = ex;
				dataList = null;
			}
			return dataList;
		}
		/// <summary>
		/// Like the modified-symbol variant, but the symbol list sent comes from
		/// PublicModule.NewsymbolDT, which must already hold the new symbols.
		/// </summary>
		public DataTable FetchDatabaseForNewSymbolsAndServerDate_new(string HyDrawSerialNo, ref bool ExceptionOccurred, ref Exception ServiceEx, string librarayName, object[] CollArray, bool IsWholeLibUpdated, string DiskID)
		{

			DataTable dt = new DataTable();
			ExceptionOccurred = false;
			try
			{
				FetchDatabaseForNewSymbolsAndServerDate_2025Response response = client.FetchDatabaseForNewSymbolsAndServerDate_2025(new FetchDatabaseForNewSymbolsAndServerDate_2025Request(HyDrawSerialNo, librarayName, CollArray, IsWholeLibUpdated, DiskID, PublicModule.ConvertDataTableToDTOMenuData(PublicModule.NewsymbolDT).ToArray()));

				dt = PublicModule.ConvertXmlToDataTable(response.FetchDatabaseForNewSymbolsAndServerDate_2025Result.Any1.InnerXml);
			}
			catch (Exception ex)
			{
				ExceptionOccurred = true;
				ServiceEx = ex;
				dt = null;
			}

			return dt;
		}
		/// <summary>
		/// Returns a table of per-item dates with three columns rewritten to UTC, or null on
		/// failure, which is reported through the PublicModule flag.
		/// </summary>
		public DataTable GetNumberOfUpdates_new(string librarayName)
		{


			try
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
				DataTable dt = new DataTable();
				var response = client.GetNumberOfUpdates_newByLibraryName(new GetNumberOfUpdates_newByLibraryNameRequest(librarayName)).GetNumberOfUpdates_newByLibraryNameResult;

				dt = PublicModule.ConvertXmlToDataTable(response.Any1.InnerXml);
				int excount = 0;
				// An empty reply gives -1 here, so the loop does not run and an empty table is
				// returned.
				int opcount = dt.Rows.Count - 1;
				for (int i = excount; i <= opcount; i++)
				{
					// ToUniversalTime treats values without a kind as local time, so on a machine
					// at UTC+2, 10:00 becomes 08:00. Each column is replaced in place, row by row.
					dt.Rows[i]["DateCreated"] = Conversions.ToDate(dt.Rows[i]["DateCreated"]).ToUniversalTime();
					dt.Rows[i]["DateModified"] = Conversions.ToDate(dt.Rows[i]["DateModified"]).ToUniversalTime();
					dt.Rows[i]["VESTModified"] = Conversions.ToDate(dt.Rows[i]["VESTModified"]).ToUniversalTime();
				}
				return dt;
			}
			catch (Exception ex)
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(1);
				PublicModule.ServiceEx = ex;

				return null;
			}
		}
		/// <summary>
		/// On failure it returns default(DateTime), the minimum date, so the PublicModule flag is
		/// the only reliable failure signal.
		/// </summary>
		public DateTime GetDateModifiedOfSelectedItem(string librarayName, string Dname)
		{
			try
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
				return client.GetDateModifiedOfSelectedItemByLibraryNameAsync(new GetDateModifiedOfSelectedItemByLibraryNameRequest(librarayName, Dname)).Result.GetDateModifiedOfSelectedItemByLibraryNameResult;
			}
			catch (Exception ex)
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(1);
				PublicModule.ServiceEx = ex;
				return default(DateTime);
			}
		}

		/// <summary>
		/// Same contract as GetDateModifiedOfSelectedItem, but it reads the VESTModified date for
		/// the item.
		/// </summary>
		public DateTime GetVESTModifiedOfSelectedItem(string librarayName, string Dname)
		{
			try
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
				return client.GetVESTModifiedOfSelectedItemByLibraryNameAsync(new GetVESTModifiedOfSelectedItemByLibraryNameRequest(librarayName, Dname)).Result.GetVESTModifiedOfSelectedItemByLibraryNameResult;
			}
			catch (Exception ex)
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(1);
				PublicModule.ServiceEx = ex;
				return default(DateTime);
			}

		}
		/// <summary>
		/// On failure it returns the string "0", so callers must check the PublicModule flag rather
		/// than the value.
		/// </summary>
		public string GetCompTypeFromCompTypeID(int compID)
		{
			try
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
				return client.GetCompTypeFromCompTypeIDAsync(new GetCompTypeFromCompTypeIDRequest(compID)).Result.GetCompTypeFromCompTypeIDResult;
			}
			catch (Exception ex)
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(1);
				PublicModule.ServiceEx = ex;

				return 0.ToString();

			}
		}
		/// <summary>
		/// The client state is logged before and after the call, which helps trace channel faults.
		/// Failures return "0" and set the PublicModule flag.
		/// </summary>
		public string GetComponentTypeID(string librarayName, string Dname)
		{
			PublicModule.log("StartComponentTypeId");
			PublicModule.log("Get ComponentTypeID : " + client.State.ToString());
			try
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
				string returnstring = client.GetComponentTypeIDByLibraryNameAsync(new GetComponentTypeIDByLibraryNameRequest(librarayName, Dname)).Result.GetComponentTypeIDByLibraryNameResult;
				PublicModule.log("successful ComponentTypeID");
				return returnstring;
			}
			catch (Exception ex)
			{
				PublicModule.log("exc : " + client.State.ToString());
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(1);
				PublicModule.ServiceEx = ex;
				return 0.ToString();

			}
		}
		/// <summary>
		/// Same contract as the other per-item date lookups: default(DateTime) plus the
		/// PublicModule flag on failure.
		/// </summary>
		public DateTime GetDateCreatedOfSelectedItem(string librarayName, string Dname)
		{
			try
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
				return client.GetDateCreatedOfSelectedItemByLibraryAsync(new GetDateCreatedOfSelectedItemByLibraryRequest(librarayName, Dname)).Result.GetDateCreatedOfSelectedItemByLibraryResult;

			}
			catch (Exception ex)
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(1);
				PublicModule.ServiceEx = ex;
				return default(DateTime);
			}
		}

		/// <summary>
		/// Returns the item's path from the service, or null on failure with the PublicModule flag
		/// set.
		/// </summary>
		public string GetPath(string librarayName, string drawingName)
		{
			try
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(0);
				return client.GetPathByLibraryNameAsync(new GetPathByLibraryNameRequest(librarayName, drawingName)).Result.GetPathByLibraryNameResult;
			}
			catch (Exception ex)
			{
				PublicModule.ExceptionOccurred = Conversions.ToBoolean(1);
				PublicModule.ServiceEx = ex;
				return null;
			}

		}
	}
}
