/*
 * Opens an OLE DB connection to a spreadsheet file when constructed, runs caller-supplied SQL text
 * against it through ReadExcel, and closes it through CloseConnection, which both Dispose and the
 * finalizer call. The connection is the only shared state, so ReadExcel must run after
 * construction and before CloseConnection or Dispose.
 */
using System;
using System.Data.OleDb;
using System.Windows.Forms;
using System.Data;
using HyDrawSystem.Utilities;
using ClosedXML.Excel;

namespace FenroVel
{
    public class ERPInterface : IDisposable
    {
        #region variable declaration
        string oERPExcelPAth;
        OleDbConnection ODbConnection;

        private bool disposed = false;// To detect redundant calls
        /// <summary>
        /// Both Dispose() and the finalizer end here, and CloseConnection runs on every call,
        /// including repeated ones.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!this.disposed)
            {
                if (disposing)
                {
                    this.disposed = true;
                }
            }
            // Free your own state (unmanaged objects).
            // Set large fields to null.
            CloseConnection();
        }
        // Use C# destructor syntax for finalization code.
        ~ERPInterface()
        {
            // Simply call Dispose(false).
            Dispose(false);
        }
        public void Dispose()
        {
            // Do not change this code.  Put cleanup code in Dispose(bool disposing) above.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion


        /// <summary>
        /// Fills a table named ModelProperties from the query. A null or empty query returns null.
        /// Exceptions from the fill are passed on to the caller.
        /// </summary>
        public DataTable ReadExcel(string sqlReadExcel)
        {
            DataTable oDataTable = null;
            try
            {
                if (!string.IsNullOrEmpty(sqlReadExcel))
                {
                    oDataTable = new DataTable("ModelProperties");
                    using (OleDbDataAdapter OleDbDataAdap = new OleDbDataAdapter(sqlReadExcel, ODbConnection))
                    {
                        try
                        {
                            OleDbDataAdap.Fill(oDataTable);
                        }
                        catch (Exception ex)
                        {
                            throw;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw;
            }
            return oDataTable;
        }


        /// <summary>
        /// Any exception while building or opening the connection is caught here, so the caller
        /// only sees a failure when ReadExcel is called.
        /// </summary>
        public ERPInterface(string ERPPath)
        {
            try
            {
                oERPExcelPAth = ERPPath;
                string strConn;
                strConn = "Provider=" + MComponent.outility.AccessProvider + ";Data Source=" + ERPPath + ";" +
                                "Extended Properties=excel 8.0;";
                ODbConnection = new OleDbConnection(strConn);
                ODbConnection.Open();
            }
            catch (Exception ex)
            {
            }
        }


        /// <summary>
        /// Nulling the field after Close makes later calls skip the close, while ReleaseObjectPool
        /// still runs each time.
        /// </summary>
        public void CloseConnection()
        {
            try
            {
                if (ODbConnection != null)
                {
                    ODbConnection.Close();
                    ODbConnection = null;
                }
                OleDbConnection.ReleaseObjectPool();
            }
            catch (Exception ex)
            {
            }
        }

        public static void Log(string str)
        {

        }

    }
}
