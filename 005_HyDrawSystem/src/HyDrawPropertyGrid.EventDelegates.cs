using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace HyDrawSystem
{
    public partial class HyDrawPropertyGrid : System.Windows.Forms.UserControl
    {
        public delegate void AccessoryFetchButtonClickEventHandler(object sender, EventArgs e);
        public delegate void AccessoryDeleteButtonClickEventHandler(object sender, EventArgs e, object SelectedItem);
        public delegate void AccessorySaveButtonClickEventHandler(object sender, EventArgs e, object SelectedItem);
        public delegate void AccessoryNewButtonClickEventHandler(object sender, EventArgs e);
        public delegate void CADFilesDeleteButtonClickEventHandler(object sender, EventArgs e, object SelectedItem);
        public delegate void CADFilesFetchButtonClickEventHandler(object sender, EventArgs e);
        public delegate void DocumentDeleteButtonClickEventHandler(object sender, EventArgs e, object SelectedItem);
        public delegate void DocumentFetchButtonClickEventHandler(object sender, EventArgs e);
        public delegate void EditPortConnectionDataEventHandler(object sender, EventArgs e);
        public delegate void IncludeInPartListClickEventHandler(bool checkedstatus);
        public delegate void ModelDataCompleteConfigureInfoEventHandler(object sender, EventArgs e);
        public delegate void ModelDataConfigureCartridgeEventHandler(object sender, EventArgs e);
        public delegate void ModelDataFetchButtonClickEventHandler(object sender, EventArgs e);
        public delegate void ModelDataSaveButtonClickEventHandler(object sender, EventArgs e);
        public delegate void NoteButtonClickEventHandler(object sender, EventArgs e);
        public delegate void PluggedPortClickEventHandler(bool checkedstatus);
        public delegate void PropGridEnterEventHandler(object sender, GridItem e);
        public delegate void PropGridKeyDownEventHandler(object sender, GridItem e);
        public delegate void PropGridMouseClickEventHandler(object sender, GridItem e);
        public delegate void SelectedGridItemChangedEventHandler(object sender, SelectedGridItemChangedEventArgs e);
        public delegate void SystemAccessoryDeleteButtonClickEventHandler(object sender, EventArgs e, object SelectedItem);
        public delegate void SystemAccessoryFetchButtonClickEventHandler(object sender, EventArgs e);
        public delegate void SystemAccessoryNewFetchButtonClickEventHandler(object sender, EventArgs e);
        public delegate void SystemAccessorySaveButtonClickEventHandler(object sender, EventArgs e, object SelectedItem);

        public delegate void ConnectionLineSizeEventHandler(object sender, EventArgs e);
    }
}
