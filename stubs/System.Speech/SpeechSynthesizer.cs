// Stand-in for System.Speech.Synthesis (Windows SAPI), which Mono lacks: the members LocucionVoz calls.
// Speech is handed on to Debian's espeak-ng, in Spanish (the program asks for Spanish SAPI voices), when it
// is installed; without it nothing is heard. Every text handed to SpeakAsync is kept in Dichos.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;

namespace System.Speech.Synthesis
{
    public class Prompt
    {
        internal Prompt(string texto) { Texto = texto; }
        internal string Texto { get; private set; }
    }

    public class SpeakCompletedEventArgs : EventArgs
    {
        internal SpeakCompletedEventArgs(Prompt prompt) { Prompt = prompt; }
        public Prompt Prompt { get; private set; }
    }

    public sealed class SpeechSynthesizer : IDisposable
    {
        private static readonly List<string> dichos = new List<string>();

        /// <summary>The texts spoken so far in this process, oldest first.</summary>
        public static List<string> Dichos
        {
            get { lock (dichos) return new List<string>(dichos); }
        }

        private string voz = "es";

        /// <summary>Speed from -10 to 10, as SAPI takes it; espeak-ng's words per minute follow it.</summary>
        public int Rate { get; set; }

        /// <summary>Any SAPI voice name: espeak-ng speaks it with its Spanish voice.</summary>
        public void SelectVoice(string name)
        {
            if (name == null) throw new ArgumentNullException("name");
            voz = "es";
        }

        /// <summary>Raised when espeak-ng has ended, or at once when nothing is spoken.</summary>
        public event EventHandler<SpeakCompletedEventArgs> SpeakCompleted;

        public Prompt SpeakAsync(string textToSpeak)
        {
            lock (dichos) dichos.Add(textToSpeak);
            var prompt = new Prompt(textToSpeak);
            EventHandler fin = (s, e) => { var h = SpeakCompleted; if (h != null) h(this, new SpeakCompletedEventArgs(prompt)); };
            string programa = Programa();
            if (programa != null && !string.IsNullOrEmpty(textToSpeak))
            {
                var inicio = new ProcessStartInfo(programa, "-v " + voz + " -s " + (175 + Rate * 15) + " \"" + textToSpeak.Replace("\"", "'") + "\"")
                {
                    UseShellExecute = false,
                    RedirectStandardError = true,
                    CreateNoWindow = true
                };
                try
                {
                    Process proceso = Process.Start(inicio);
                    proceso.Exited += fin;
                    proceso.EnableRaisingEvents = true;
                    return prompt;
                }
                catch (Exception) { }
            }
            fin(this, EventArgs.Empty);
            return prompt;
        }

        private static string Programa()
        {
            foreach (string carpeta in (Environment.GetEnvironmentVariable("PATH") ?? "").Split(Path.PathSeparator))
            {
                string ruta = Path.Combine(carpeta, "espeak-ng");
                if (File.Exists(ruta)) return ruta;
            }
            return null;
        }

        public void Dispose() { }
    }
}
