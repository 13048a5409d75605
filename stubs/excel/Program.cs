// Stand-in for Microsoft Excel (a host program), written for ZendaRo-FPA's Start button.
// Given a workbook, it reads it and shows its path and size; when the window is closed it writes
// qgoppeltatra.tmp beside the workbook, the marker the real workbook's close macro writes.
// With /regserver it registers the folder of the excel.exe script (EXCEL_STANDIN_DIR, set by
// that script) in the registry as an installed Excel 16.0.
using System;
using System.IO;
using System.Windows.Forms;
using Microsoft.Win32;

static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        if (args[0] == "/regserver")
        {
            string dir = Environment.GetEnvironmentVariable("EXCEL_STANDIN_DIR");
            using (RegistryKey key = Registry.LocalMachine.CreateSubKey(@"SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\excel.exe"))
                key.SetValue("Path", dir);
            using (RegistryKey key = Registry.LocalMachine.CreateSubKey(@"SOFTWARE\Microsoft\Office\16.0\Excel\InstallRoot"))
                key.SetValue("Path", dir);
            return;
        }

        string workbook = Path.GetFullPath(args[0]);
        int size = File.ReadAllBytes(workbook).Length;
        Form window = new Form { Text = "Excel stand-in - " + Path.GetFileName(workbook), Width = 500, Height = 120 };
        window.Controls.Add(new Label { Dock = DockStyle.Fill, Text = workbook + Environment.NewLine + size + " bytes" });
        Application.Run(window);
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(workbook), "qgoppeltatra.tmp"), "");
    }
}
