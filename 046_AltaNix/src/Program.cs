/*
 * Console entry point that runs CFileCreator.Main and prints a success or error message from its
 * boolean result.
 */
using System;
using AltaNixXml;

namespace AltaNix
{
    class Program
    {
        static void Main(string[] args)
        {
            if (CFileCreator.Main()) Console.WriteLine("Xml file Create Successfully.");
            else Console.WriteLine("Error in creating Xml file.");

            Console.WriteLine("Press any key...");
            // Waits for a keypress before exiting.
            Console.ReadKey();
        }
    }
}
