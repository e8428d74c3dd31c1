/*
 * Jobs of 005_HyDrawSystem, driven through its own classes as the host and the property grid
 * drive them.
 */
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using HyDrawSystem;
using VestLocalization;
using Xunit;
using Component = HyDrawSystem.Component;

namespace HyDraw.Tests
{
    /// <summary>
    /// Each test builds its own system, component or form, so no state is shared. Only the UI
    /// culture is changed, and it is restored in a finally block.
    /// </summary>
    public class HyDrawSystemTests
    {
        private static Component NewComponent(string itemId)
        {
            // The component has ItemID itemId and one model property, PartNumber, set to DV-10.
            // This value is the old value asserted in the event below.
            var component = new Component();
            component.Symbol.ItemID.Value = itemId;
            component.ModelData.AddProperty(new PropertySpec("PartNumber", "Part Number", "DV-10"));
            return component;
        }

        [Fact]
        public void ValueEditedThroughTheGridReachesTheObjectAndRaisesTheSystemEvent()
        {
            var system = new HyDSystem();
            var valve = NewComponent("V1");
            system.Components.Add(valve);
            ObjectPropertyChangedEventArgs raised = null;
            system.ObjectModelDataValeChanged += (s, e) => raised = e;

            // Finds the ModelData row among the component's properties by the type of its value,
            // as the property grid lists them. Single fails if there is none or more than one.
            object modelData = TypeDescriptor.GetProperties(valve).Cast<PropertyDescriptor>()
                .Select(row => row.GetValue(valve)).OfType<ModelData>().Single();
            // Set through the property descriptor, as the grid does. The test expects the value to
            // reach the component and the system event to carry the old value.
            TypeDescriptor.GetProperties(modelData)["PartNumber"].SetValue(modelData, "DV-99");

            Assert.Equal("DV-99", valve.ModelData.Item("PartNumber").Value);
            Assert.Equal("DV-10", raised.OldValue);
            Assert.Same(valve, raised.ObjectChanged);
        }

        [Fact]
        public void ItemIdEditedInTheSymbolRowRaisesTheSystemEvent()
        {
            var system = new HyDSystem();
            var valve = NewComponent("V1");
            system.Components.Add(valve);
            ObjectPropertyChangedEventArgs raised = null;
            system.ObjectItemIDChanged += (s, e) => raised = e;

            // The first row is taken as the symbol row. Its converter is expected to show the
            // ItemID, here V1.
            var symbolRow = TypeDescriptor.GetProperties(valve).Cast<PropertyDescriptor>().First();
            Assert.Equal("V1", symbolRow.Converter.ConvertToString(symbolRow.GetValue(valve)));
            TypeDescriptor.GetProperties(valve.Symbol)["ItemID"].SetValue(valve.Symbol, "V7");

            Assert.Equal("V7", raised.PropertyChanged.Value);
            Assert.Same(valve, raised.ObjectChanged);
        }

        [Fact]
        public void PortsAndComponentsKeepNaturalOrder()
        {
            var system = new HyDSystem();
            // Inserted out of order. The expected order compares letters as text and digit runs by
            // value: P9 comes before P10, and AB10 before AC9.
            foreach (string id in new[] { "P10", "AC9", "P9", "AB10", "P2" })
            {
                var port = new Port();
                port.Symbol.ItemID.Value = id;
                system.Ports.Add(port);
            }
            // V12345678901 has more digits than an int can hold, and is still expected last.
            foreach (string id in new[] { "V10", "V12345678901", "V9", "V2" })
                system.Components.Add(NewComponent(id));

            Assert.Equal(new[] { "AB10", "AC9", "P2", "P9", "P10" },
                Enumerable.Range(0, system.Ports.Count).Select(i => system.Ports[i].Symbol.ItemID.Value));
            Assert.Equal(new[] { "V2", "V9", "V10", "V12345678901" },
                Enumerable.Range(0, system.Components.Count).Select(i => system.Components.Item(i).Symbol.ItemID.Value));
        }

        [Fact]
        public void PortShowsLinkedDataWhenOnlyCadModelsAreLinked()
        {
            var port = new Port();
            // Only CAD models are linked here; the test expects the LinkedData row to appear
            // anyway.
            port.LinkedData.LinkedGeometries = new LinkedDocuments();
            port.LinkedData.LinkedGeometries.Add(new LinkedDocument("P.dwg", "Model", "/tmp", 1));

            Assert.Contains(TypeDescriptor.GetProperties(port).Cast<PropertyDescriptor>(),
                row => row.GetValue(port) is LinkedData);
        }

        [Fact]
        public void ScreensAreLocalizedFromTheResourceWithNeutralFallback()
        {
            var culture = Thread.CurrentThread.CurrentUICulture;
            // No Italian text is expected, so each string falls back to the neutral resource.
            Thread.CurrentThread.CurrentUICulture = new CultureInfo("it-IT");
            try
            {
                var form = new Form();
                form.Controls.Add(new Label { Text = "ItemID" });
                form.Controls.Add(new Label { Text = "Free text" });
                string caption = "ModelData";
                // The caption is passed by ref and is expected to come back translated, as the
                // control texts are.
                new ResManager().UpdateFromResourceFile(form.Controls, ref caption);

                Assert.Equal("Model Data", caption);
                Assert.Equal(new[] { "Item ID", "Free text" }, form.Controls.Cast<Control>().Select(c => c.Text));
                // A key missing from the resource comes back as itself.
                Assert.Equal("NoSuchKey", new ResManager().GetString("NoSuchKey"));
            }
            finally
            {
                Thread.CurrentThread.CurrentUICulture = culture;
            }
        }

        private static HyDrawPropertyGrid ShowPanel(Form form)
        {
            var panel = new HyDrawPropertyGrid { Dock = DockStyle.Fill };
            form.Controls.Add(panel);
            form.Show();
            // DoEvents lets the form create its handles and lay out the panel before objects are
            // selected.
            Application.DoEvents();
            return panel;
        }

        [Fact]
        public void PanelShowsTheSelectedObjectsPartsAndKeepsAccessoriesAfterAConnection()
        {
            using (var form = new Form())
            {
                var panel = ShowPanel(form);
                var valve = NewComponent("V1");
                var line = new Connection();
                line.Symbol.ItemID.Value = "L1";

                // A connection is selected first. The component's model-data and accessory grids
                // must then be visible again.
                panel.SelectedObject = line;
                panel.SelectedObject = valve;

                var grids = panel.Controls.OfType<Editproperties>().ToList();
                Assert.Contains(grids, g => g.SelectedObject == valve.ModelData && g.Visible);
                Assert.Contains(grids, g => g.SelectedObject == valve.Accessories && g.Visible);

                // A port's accessories can be deleted once it has one.
                var port = new Port();
                // One accessory is added, so the grid's delete button is expected to be enabled.
                port.Accessories.Add(new Accessory());
                panel.SelectedObject = port;
                Assert.Contains(panel.Controls.OfType<Editproperties>(), g => g.SelectedObject == port.Accessories && g.DeleteButtonEnabled);
            }
        }

        [Fact]
        public void PanelShowsEveryPortOfASelectedCollection()
        {
            using (var form = new Form())
            {
                var panel = ShowPanel(form);
                var system = new HyDSystem();
                foreach (string id in new[] { "PA", "PB" })
                {
                    var port = new Port();
                    port.Symbol.ItemID.Value = id;
                    system.Ports.Add(port);
                }

                // Selecting the collection is expected to give a grid whose SelectedObjects are
                // both ports' Symbol objects, in list order.
                panel.SelectedObject = system.Ports;

                Assert.Contains(panel.Controls.OfType<Editproperties>(),
                    g => g.SelectedObjects != null && g.SelectedObjects.SequenceEqual(new object[] { system.Ports[0].Symbol, system.Ports[1].Symbol }));
            }
        }
    }
}
