// Example: loads the WAV named on the command line into the AudioSoundEditor control, prints its
// duration and format, deletes a range (from a quarter to half of the sound, or the ms given),
// exports the result to WAV and prints what it wrote.
// Usage: AudioSoundEditor.Example.exe input.wav [output.wav] [from-ms to-ms]
using System;
using System.IO;
using System.Windows.Forms;

namespace AudioSoundEditor.Example
{
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            if (args.Length < 1)
            {
                Console.Error.WriteLine("usage: AudioSoundEditor.Example.exe input.wav [output.wav] [from-ms to-ms]");
                return 2;
            }
            string strOutput = Path.GetFullPath(args.Length > 1 ? args[1] : Path.ChangeExtension(args[0], ".edited.wav"));
            using (Form form = new Form())
            {
                AudioSoundEditor editor = new AudioSoundEditor();
                form.Controls.Add(editor);
                form.CreateControl();
                if (form.Handle == IntPtr.Zero || editor.Handle == IntPtr.Zero || !Check(editor.InitEditorNoPlayback(), "InitEditorNoPlayback")
                    || !Check(editor.LoadSound(Path.GetFullPath(args[0])), "LoadSound " + args[0]))
                    return 1;
                int nDuration = editor.GetSoundDuration();
                Console.WriteLine("{0}: {1} ({2} ms), {3} Hz, {4} channels, {5} bits", args[0], editor.GetFormattedSoundDuration(false, true),
                    nDuration, editor.GetFrequency(), editor.GetChannels(), editor.GetBitsPerSample());

                int nFrom = args.Length > 3 ? int.Parse(args[2]) : nDuration / 4, nTo = args.Length > 3 ? int.Parse(args[3]) : nDuration / 2;
                if (!Check(editor.DeleteRange(nFrom, nTo), "DeleteRange") || !Check(editor.ExportToFile(0, 0, 0, 0, 0, strOutput), "ExportToFile"))
                    return 1;
                Console.WriteLine("deleted {0}..{1} ms; wrote {2}: {3} ({4} ms), {5} bytes", nFrom, nTo, strOutput,
                    editor.GetFormattedSoundDuration(false, true), editor.GetSoundDuration(), new FileInfo(strOutput).Length);
            }
            return 0;
        }

        static bool Check(enumErrorCodes nResult, string strWhat)
        {
            if (nResult != enumErrorCodes.ERR_NOERROR)
                Console.Error.WriteLine("{0} failed: {1}", strWhat, nResult);
            return nResult == enumErrorCodes.ERR_NOERROR;
        }
    }
}
