// Example: plays the messaging server's part for one component, named by its assembly and class,
// on one file. Preprocessors get the file's path, integration components its text, pipeline
// components their output and log locations (when given) and an order dictionary holding the
// routing fields and the file's text as working_data.
using System;
using System.IO;
using System.Reflection;
using Microsoft.BizTalk.BTSComponentsLib;
using Microsoft.CommerceServer.Interop;
using Microsoft.CommerceServer.Runtime;

class ComponentHost
{
    static void Main(string[] args)
    {
        if (args.Length < 3)
        {
            Console.WriteLine("usage: ComponentHost assembly.dll Namespace.Class file [output-file log-file]");
            return;
        }
        object component = Activator.CreateInstance(Assembly.LoadFrom(args[0]).GetType(args[1], true));
        if (component is IBTSCustomProcess)
        {
            object codePage = null, data = null;
            ((IBTSCustomProcess)component).Execute(args[2], 65001, true, ref codePage, ref data);
            Console.WriteLine(data);
        }
        else if (component is IBTSAppIntegration)
        {
            Console.WriteLine(((IBTSAppIntegration)component).ProcessMessage(File.ReadAllText(args[2])));
        }
        else
        {
            IDictionary config = new DictionaryClass();
            if (args.Length > 3) config["File_Location"] = args[3];
            if (args.Length > 4) config["LogFile_Location"] = args[4];
            ((IPipelineComponentAdmin)component).SetConfigData(config);

            IDictionary order = new DictionaryClass();
            order["Src_ID_Type"] = "OrganizationName";
            order["Src_ID_Value"] = "Buyer";
            order["Dest_ID_Type"] = "OrganizationName";
            order["Dest_ID_Value"] = "Supplier";
            order["Document_Name"] = Path.GetFileNameWithoutExtension(args[2]);
            order["Tracking_ID"] = Guid.NewGuid().ToString("B");
            order["working_data"] = File.ReadAllText(args[2]);
            Console.WriteLine("Execute: " + ((IPipelineComponent)component).Execute(order, null, 0));

            IDictionary reported = (IDictionary)((IPipelineComponentAdmin)component).GetConfigData();
            Console.WriteLine("File_Location: " + reported["File_Location"]);
            Console.WriteLine("LogFile_Location: " + reported["LogFile_Location"]);
        }
    }
}
