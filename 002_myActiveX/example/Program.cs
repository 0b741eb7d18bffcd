using System;

namespace myActiveX.Example
{
    /// <summary>
    /// Does what a page's script would do through the browser's ActiveX host: creates the control,
    /// opens a context, connects to a reader and sends one command, printing each result.
    /// Arguments: command (hex), send length, receive length, and optionally the reader's name.
    /// </summary>
    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length < 3)
            {
                Console.Error.WriteLine("usage: myActiveXExample \"FF CA 00 00 00\" 5 6 [reader]");
                return 2;
            }
            string reader = args.Length > 3 ? args[3] : "ACS ACR122U PICC Interface 0";
            var control = new CMyActiveX();
            Console.WriteLine("EstablishContext: " + control.EstablishContext());
            Console.WriteLine("ConnectToReader(" + reader + "): " + control.ConnectToReader(reader));
            Console.WriteLine("Transmit(" + args[0] + "): " + control.Transmit(args[0], int.Parse(args[1]), int.Parse(args[2])));
            return 0;
        }
    }
}
