// Stand-in for DevExpress (not available here): DevExpress.XtraSpellChecker custom dictionary (a word list loaded from and saved to a text file, one word per line).
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace DevExpress.XtraSpellChecker
{
    /// <summary>The user's own words.</summary>
    public class SpellCheckerCustomDictionary
    {
        private readonly SortedSet<string> _words = new SortedSet<string>(StringComparer.CurrentCultureIgnoreCase);

        public SpellCheckerCustomDictionary() { }
        public SpellCheckerCustomDictionary(string dictionaryPath, System.Globalization.CultureInfo culture) { DictionaryPath = dictionaryPath; Culture = culture; }

        public string DictionaryPath { get; set; }
        public System.Globalization.CultureInfo Culture { get; set; }
        public int WordCount { get { return _words.Count; } }

        public void LoadFromStream(Stream stream)
        {
            _words.Clear();
            using (var r = new StreamReader(stream, Encoding.UTF8, true, 4096, true))
            {
                string line;
                while ((line = r.ReadLine()) != null)
                {
                    line = line.Trim();
                    if (line.Length > 0) _words.Add(line);
                }
            }
        }

        public void Load() { if (!string.IsNullOrEmpty(DictionaryPath) && File.Exists(DictionaryPath)) using (var fs = File.OpenRead(DictionaryPath)) LoadFromStream(fs); }

        public void SaveAs(string fileName)
        {
            string dir = Path.GetDirectoryName(fileName);
            if (!string.IsNullOrEmpty(dir)) Directory.CreateDirectory(dir);
            File.WriteAllLines(fileName, _words, Encoding.UTF8);
            DictionaryPath = fileName;
        }

        public void AddWord(string word) { if (!string.IsNullOrWhiteSpace(word)) _words.Add(word.Trim()); }
        public bool Contains(string word) { return word != null && _words.Contains(word); }
    }
}
