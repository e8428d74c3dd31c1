/*
 * The shared settings, texts and item numbers that every part relies on. The settings file is
 * kept in a folder of the test's own (XDG_DATA_HOME), so the user's settings stay untouched.
 */
using System;
using System.IO;
using HyDrawLibraryManager_Utility;
using HyDrawSystem.Utilities;
using VestLocalization;
using Xunit;

namespace HyDraw.Tests
{
    /// <summary>
    /// Classes in one collection never run at the same time. Parallel runs are also turned off for
    /// the whole assembly, so changing environment variables here cannot race another class.
    /// </summary>
    [Collection("Settings folder")]
    public class SharedTests : IDisposable
    {
        /// <summary>
        /// A new random folder per test, since xUnit constructs the class once for each test.
        /// </summary>
        private readonly string mvarHome = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        private readonly string mvarDataHome = Environment.GetEnvironmentVariable("XDG_DATA_HOME");

        /// <summary>
        /// Creates the folder before pointing XDG_DATA_HOME at it, so the settings file has a
        /// folder to be written into.
        /// </summary>
        public SharedTests()
        {
            Directory.CreateDirectory(mvarHome);
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", mvarHome);
        }

        public void Dispose()
        {
            // Puts back the value saved at construction, which is null if the variable was unset.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", mvarDataHome);
            Directory.Delete(mvarHome, true);
        }

        [Fact]
        public void SettingsSavedByTheOptionsDialogAreReadByTheNextCUtility()
        {
            // As the Options dialog saves a SQL Server library and the proxy.
            var options = new CUtility();
            // Sets the SQL Server fields and saves them with SaveConfigFile, in the same order the
            // Options dialog follows. The proxy settings are saved by a separate call.
            options.UseSQLLibrary = true;
            options.SQLServerName = "localhost";
            options.SQLUserName = "dXNlcg==";
            options.SQLComponentData = "ComponentData";
            options.SaveConfigFile("");
            // Arguments are the two flags, then host, port, user and password.
            options.SaveConnectionSettings(true, true, "proxy", "8080", "user", "pwd");

            // A new instance has nothing in memory, so every value it reports must come from the
            // file written above.
            var next = new CUtility();
            string host = "", port = "", user = "", password = "";
            bool proxy = false, authentication = false;
            Assert.True(next.UseSQLLibrary);
            Assert.Equal("localhost", next.SQLServerName);
            Assert.Equal("dXNlcg==", next.SQLUserName);
            Assert.Equal("ComponentData", next.SQLComponentData);
            // ReadProxySettings fills the ref variables and returns true when it read proxy
            // settings.
            Assert.True(next.ReadProxySettings(ref host, ref port, ref user, ref password, ref proxy, ref authentication));
            // Host, port and both flags are compared as one tuple. User and password are read but
            // not checked.
            Assert.Equal(("proxy", "8080", true, true), (host, port, proxy, authentication));
        }

        [Fact]
        public void LibraryPathsAreValidOnlyWhenTheyHoldTheLibraryFiles()
        {
            string library = Path.Combine(mvarHome, "Library");
            // The paths are set while none of the folders exist, so the first check must fail.
            var utility = new CUtility
            {
                DataPath = library + "\\Data",
                SymbolLibraryPath = library + "\\Symbols",
                SubSystemDataPath = library + "\\SubSystems"
            };
            Assert.False(utility.IsValidLibraryPaths());

            // Creates exactly the entries the check needs: HyDrawData.mdb in Data, a Miscellaneous
            // Symbols folder in Symbols, and SubsystemData.mdb in SubSystems\MenuData. The files
            // are empty, since only their presence is tested.
            Directory.CreateDirectory(Path.Combine(library, "Data"));
            File.WriteAllText(Path.Combine(library, "Data", "HyDrawData.mdb"), "");
            Directory.CreateDirectory(Path.Combine(library, "Symbols", "Miscellaneous Symbols"));
            Directory.CreateDirectory(Path.Combine(library, "SubSystems", "MenuData"));
            File.WriteAllText(Path.Combine(library, "SubSystems", "MenuData", "SubsystemData.mdb"), "");
            // A fresh CUtility, so the paths set by the initializer above must have been stored,
            // not just held by that instance.
            Assert.True(new CUtility().IsValidLibraryPaths());
        }

        [Fact]
        public void ResManagerGivesTheTextThatTheOptionsDialogShows()
        {
            // Reads the same key that the Options dialog uses, so a changed resource text fails
            // here.
            Assert.Equal("Symbol library path is empty.", new ResManager().GetString("SymbolLibraryPathIsEmpty"));
        }

        [Fact]
        public void EachNameOfAnItemTypeHasThatItemsNumber()
        {
            // The display-format screens choose their data by these numbers.
            Assert.Equal(EnumItemType.IT_COMPONENT, EnumItemType.ComponentType);
            // These alias pairs must hold numerically equal values, because the display-format
            // screens choose by number.
            Assert.Equal(EnumItemType.IT_COMPONENT, EnumItemType.DisplayProperty);
            Assert.Equal(EnumItemType.IT_EXTERNAL_PORT, EnumItemType.ExternalPortType);
            // ConnectionLineType must differ from both component and external-port numbers, or its
            // screen would load one of their data.
            Assert.NotEqual(EnumItemType.IT_COMPONENT, EnumItemType.ConnectionLineType);
            Assert.NotEqual(EnumItemType.IT_EXTERNAL_PORT, EnumItemType.ConnectionLineType);
        }
    }
}
