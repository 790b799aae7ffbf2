/*
 * Converts a file from one format to another by late-binding to the COM object registered as
 * sdx.PSExchange. It attaches, sets the input, output, format and action options, and asks the
 * object to validate them. It then runs the job and polls until the job stops. Validation and
 * execution failures are written to the console rather than returned, so the caller cannot tell
 * from the call whether the output file was produced.
 */
using System;
using System.Reflection;
using System.Threading;
using PowerMILLNCSimulInterfacePlugin.Utils;

namespace PowerMILLNCSimulInterfacePlugin.Utils
{
    class Exchange
    {
        public static void TranslateFile(String InputPath, String OutputPath, String Translation)
        {
            // CreateObject resolves the object by its ProgID, and the runtime Type is kept so that
            // the indexed Option property can be set through reflection below.
            dynamic ext = Microsoft.VisualBasic.Interaction.CreateObject("sdx.PSExchange");
            Type exch = ((object)ext).GetType();

            ext.Attach();

            // If setting any option throws, the exception is printed and control still falls
            // through to CheckOk, which decides whether execution goes ahead.
            try
            {
                //Format must have voucher, error with InvokeMember method as exception raised with dynamic method about invalid var in arglist
                exch.InvokeMember("Option", BindingFlags.SetProperty, null, ext, new object[] { "INPUT_FILE", InputPath });
                exch.InvokeMember("Option", BindingFlags.SetProperty, null, ext, new object[] { "OUTPUT_FILE", OutputPath });
                exch.InvokeMember("Option", BindingFlags.SetProperty, null, ext, new object[] { "OUTPUT_FORMAT", Translation });
                exch.InvokeMember("Option", BindingFlags.SetProperty, null, ext, new object[] { "ACTION", "translate" });
            }
            catch(Exception err)
            {
                Console.WriteLine(err.ToString());
            }

            // A zero from CheckOk allows execution, while any nonzero code skips Execute and is
            // mapped to a console message in the switch below.
            int error = ext.CheckOk();
            if (error == 0)
            {
                Console.WriteLine("PSExchange translation success: " + OutputPath);

                try
                {
                    int result = ext.Execute();
                }
                catch(Exception err)
                {
                    Console.WriteLine(err.ToString());
                    ext.Detach();
                    return;
                }


                // Sleeps 100 ms per pass while the job is both unfinished and busy, so the loop
                // ends as soon as Finished turns true or Busy turns false. The non-short-circuit &
                // reads both properties on every pass.
                while ((Convert.ToBoolean(ext.Finished) == false)
                    & (Convert.ToBoolean(ext.Busy) == true))
                    Thread.Sleep(100);
            }
            else
            {
                switch (error)
                {
                    case 1:
                        Console.WriteLine("No input file specified");
                        break;
                    case 2:
                        Console.WriteLine("No output file specified");
                        break;
                    case 3:
                        Console.WriteLine("No output format specified");
                        break;
                    case 4:
                        Console.WriteLine("Powershape/Camtek option passed but no voucher given");
                        break;
                    case 5:
                        Console.WriteLine("Cant translate from the input format");
                        break;
                    case 6:
                        Console.WriteLine("Cant translate to the output format");
                        break;
                    case 7:
                        Console.WriteLine("The calling client is not attached");
                        break;
                    case 8:
                        Console.WriteLine("An OEM client is calling a non-OEM PS-Exchange application");
                        break;
                    default:
                        Console.WriteLine("The whole world has gone bonkers");
                        break;
                }
            }

            // Reached after polling or after a validation failure; the Execute-failure path
            // detaches on its own before returning early.
            ext.Detach();
        }
    }
}
