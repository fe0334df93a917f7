// Build tool: copies System.Data.dll (a reference assembly) with every type of namespace
// System.Data.OleDb made non-public, so that the stand-in assembly System.Data.OleDb is the only
// public home of those names. Removing the types fails: other types of System.Data refer to them.
using System;
using System.IO;
using Mono.Cecil;

static class Program
{
    static int Main(string[] args)
    {
        if (args.Length != 2)
        {
            Console.Error.WriteLine("usage: HideOleDb <System.Data.dll> <output.dll>");
            return 2;
        }
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(args[1])));
        string temp = args[1] + ".tmp";
        using (var assembly = AssemblyDefinition.ReadAssembly(args[0]))
        {
            foreach (TypeDefinition type in assembly.MainModule.Types)
            {
                if (type.Namespace == "System.Data.OleDb")
                {
                    type.IsPublic = false;
                }
            }
            assembly.Write(temp);
        }
        File.Copy(temp, args[1], true);
        File.Delete(temp);
        return 0;
    }
}
