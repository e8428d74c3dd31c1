/*
 * Example host of the property panel. In the product a CAD program hosts HyDrawPropertyGrid and
 * hands it the drawing's objects; this window does that part and no more. It builds a HyDSystem
 * with a few objects and their model data, design data, accessories and linked documents, lists
 * them, shows the selected one in the panel and reports in the status bar each change that the
 * system raises.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using HyDrawSystem;

namespace PropertyGridHost
{
    internal static class Program
    {
        [STAThread]
        private static void Main()
        {
            Application.EnableVisualStyles();
            // The system is built before the form so that its collections already hold every
            // object when the list is filled below.
            HyDSystem system = BuildSystem();

            var form = new Form { Text = "HyDraw property panel (example host)", Size = new Size(760, 700) };
            var panel = new HyDrawPropertyGrid { Dock = DockStyle.Fill };
            // DisplayMember "Text" makes the list show each Entry's Text label rather than the
            // result of ToString.
            var list = new ListBox { Dock = DockStyle.Left, Width = 220, DisplayMember = "Text" };
            var status = new StatusStrip();
            var statusText = new ToolStripStatusLabel("Select an object");
            status.Items.Add(statusText);
            // WinForms docks the last added control first, so the status strip takes the bottom
            // edge, the list then takes the left side, and the panel, added first, fills the rest.
            form.Controls.Add(panel);
            form.Controls.Add(list);
            form.Controls.Add(status);

            // Entries are listed by kind in a fixed order: components, ports, connections, then
            // envelopes. Each label is the kind followed by the item ID that Describe set.
            foreach (Component c in system.Components) list.Items.Add(new Entry("Component " + c.Symbol.ItemID.Value, c));
            foreach (Port p in system.Ports) list.Items.Add(new Entry("Port " + p.Symbol.ItemID.Value, p));
            foreach (Connection c in system.Connections) list.Items.Add(new Entry("Connection " + c.Symbol.ItemID.Value, c));
            foreach (Envelope e in system.Envelopes) list.Items.Add(new Entry("Envelope " + e.Symbol.ItemID.Value, e));
            // Selecting an entry hands its wrapped object to the panel, which then shows that
            // object's rows.
            list.SelectedIndexChanged += (s, e) => panel.SelectedObject = ((Entry)list.SelectedItem).Item;

            // Each handler overwrites the status text, so the bar shows only the most recent
            // change the system raised.
            system.ObjectItemIDChanged += (s, e) => statusText.Text = "Item ID changed to " + e.PropertyChanged.Value;
            system.ObjectModelDataValeChanged += (s, e) => statusText.Text = "Model data " + e.PropertyChanged.Name + " = " + e.PropertyChanged.Value;
            system.ObjectDesignDataValeChanged += (s, e) => statusText.Text = "Design data " + e.PropertyChanged.Name + " = " + e.PropertyChanged.Value;
            system.ObjectAccesryModelDataChanged += (s, e) => statusText.Text = "Accessory " + e.PropertyChanged.Name + " = " + e.PropertyChanged.Value;

            // Setting the index once the form is shown raises SelectedIndexChanged, so the first
            // entry (component V1) is already displayed in the panel.
            form.Shown += (s, e) => list.SelectedIndex = 0;
            Application.Run(form);
        }

        /// <summary>
        /// Pairs the label the list shows with the object the panel receives, so the list needs no
        /// knowledge of the object types.
        /// </summary>
        private sealed class Entry
        {
            public Entry(string text, object item) { Text = text; Item = item; }
            public string Text { get; }
            public object Item { get; }
        }

        /// <summary>
        /// Builds five objects: two components, one port, one connection and one envelope. The
        /// valve carries every kind of data, while the other objects carry only a little.
        /// </summary>
        private static HyDSystem BuildSystem()
        {
            var system = new HyDSystem();

            var valve = new Component();
            Describe(valve, "V1", "shape-1", "Directional valve");
            valve.InternalProperties.AddProperty(new PropertySpec("IncludedinPartsList", "Included in parts list", "TRUE"));
            valve.ModelData.AddProperty(new PropertySpec("PartNumber", "Part Number", "DV-4/3-10"));
            valve.ModelData.AddProperty(new PropertySpec("Manufacturer", "Manufacturer", "Acme Hydraulics"));
            // ExclusiveList makes PropertySpecConverter report its offered values as exclusive.
            // When the spec shows its list, the grid then lets the user pick only Solenoid, Lever
            // or Pilot.
            valve.ModelData.AddProperty(new PropertySpec("Actuation", "Actuation", "Solenoid", true, new[] { "Solenoid", "Lever", "Pilot" }) { ExclusiveList = true });
            valve.DesignData.AddProperty(new PropertySpec("MaxPressure", "Max. Pressure (bar)", true, "315"));
            valve.DesignData.AddProperty(new PropertySpec("NominalFlow", "Nominal Flow (l/min)", true, "60"));
            var seal = new Accessory();
            seal.ItemID.Value = "S1";
            seal.ModelData.AddProperty(new PropertySpec("PartNumber", "Part Number", "SK-10"));
            valve.Accessories.Add(seal, true);
            // A new collection is assigned before its document is added, and the same is done for
            // the geometries below.
            valve.LinkedData.LinkedDocuments = new LinkedDocuments();
            valve.LinkedData.LinkedDocuments.Add(new LinkedDocument("DV-10.pdf", "Data sheet", "/tmp/docs", 1));
            valve.LinkedData.LinkedGeometries = new LinkedDocuments();
            valve.LinkedData.LinkedGeometries.Add(new LinkedDocument("DV-10.dwg", "Model", "/tmp/cad", 2));
            system.Components.Add(valve);

            var pump = new Component();
            Describe(pump, "P1", "shape-2", "Gear pump");
            pump.ModelData.AddProperty(new PropertySpec("PartNumber", "Part Number", "GP-16"));
            pump.DesignData.AddProperty(new PropertySpec("Displacement", "Displacement (cm3)", true, "16"));
            system.Components.Add(pump);

            var port = new Port();
            Describe(port, "PA", "shape-3", "Pressure port");
            port.ModelData.AddProperty(new PropertySpec("ThreadSize", "Thread Size", "G 1/2"));
            system.Ports.Add(port);

            var line = new Connection();
            // Passing a null type leaves the connection without a SymbolType row.
            Describe(line, "L1", "shape-4", null);
            line.Symbol.ConnectionNet = "Net 1";
            line.ModelData.AddProperty(new PropertySpec("NominalSize", "Nominal Size", "DN 12"));
            system.Connections.Add(line);

            var envelope = new Envelope();
            Describe(envelope, "E1", "shape-5", "Power unit");
            envelope.ModelData.AddProperty(new PropertySpec("Frame", "Frame", "PU-40"));
            system.Envelopes.Add(envelope);
            return system;
        }

        /// <summary>
        /// Sets the item ID that the list labels and SymbolConverter display, plus the shape ID. It
        /// adds a symbol type only when one is given.
        /// </summary>
        private static void Describe(ComponentBase item, string itemId, string shapeId, string symbolType)
        {
            item.Symbol.ItemID.Value = itemId;
            item.Symbol.ShapeID = shapeId;
            if (symbolType != null)
                item.Symbol.SymbolType = new PropertySpec("SymbolType", "Symbol Type", false, symbolType);
        }
    }
}
