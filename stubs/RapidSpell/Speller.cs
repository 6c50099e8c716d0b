// Stand-in for Keyoti RapidSpell Desktop .NET: the checking engine behind the dialog and the
// as-you-type checker. Words are checked by WeCantSpell.Hunspell against a Hunspell dictionary and
// the user's own dictionary file (one word a line).
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.IsolatedStorage;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using WeCantSpell.Hunspell;
using Keyoti.RapidSpell.Event;

namespace Keyoti.RapidSpell
{
    /// <summary>The options both checkers share, and the checking they do with them.</summary>
    public abstract class SpellOptions : System.ComponentModel.Component
    {
        private static readonly Dictionary<string, WordList> Dictionaries = new Dictionary<string, WordList>();
        private static readonly Regex WordPattern = new Regex(@"[\p{L}\p{N}]+(?:['’][\p{L}\p{N}]+)*", RegexOptions.Compiled);
        private static readonly Regex AddressPattern = new Regex(@"\S+@\S+\.\S+|(?:https?|ftp)://\S+|www\.\S+", RegexOptions.Compiled | RegexOptions.IgnoreCase);

        private readonly HashSet<string> mIgnored = new HashSet<string>(StringComparer.Ordinal);
        private HashSet<string> mUserWords;
        private string mUserDictionaryFile;

        public bool AllowAnyCase { get; set; }
        public bool AllowMixedCase { get; set; }
        public bool CheckCompoundWords { get; set; }
        public bool CheckDisabledTextBoxes { get; set; }
        public bool CheckReadOnlyTextBoxes { get; set; }
        public int ConsiderationRange { get; set; } = 500;
        public bool FindCapitalizedSuggestions { get; set; }
        public LanguageType GUILanguage { get; set; }
        public LanguageType LanguageParser { get; set; }
        public bool IgnoreCapitalizedWords { get; set; }
        public bool IgnoreURLsAndEmailAddresses { get; set; } = true;
        public bool IgnoreWordsWithDigits { get; set; } = true;
        public bool IgnoreXML { get; set; }
        public bool IncludeUserDictionaryInSuggestions { get; set; } = true;
        public bool LookIntoHyphenatedText { get; set; } = true;
        public bool OptionsEnabled { get; set; }
        public string OptionsFileName { get; set; }
        public Options.UserOptions.StorageType OptionsStorageLocation { get; set; }
        public bool SeparateHyphenWords { get; set; }
        public SuggestionsMethodType SuggestionsMethod { get; set; }
        public bool SuggestSplitWords { get; set; }
        public bool V2Parser { get; set; }
        public bool WarnDuplicates { get; set; } = true;

        /// <summary>
        /// The Hunspell dictionary (.dic, with its .aff beside it), or a folder holding en_US.dic.
        /// Nothing looks beside the program, then in /usr/share/hunspell.
        /// </summary>
        public string DictFilePath { get; set; }

        /// <summary>The user's own words, one a line; Add writes to it.</summary>
        public string UserDictionaryFile
        {
            get { return mUserDictionaryFile; }
            set { mUserDictionaryFile = value; mUserWords = null; }
        }

        /// <summary>The option choices the user can make, by name.</summary>
        private Dictionary<string, Func<bool>> ChoiceGetters => new Dictionary<string, Func<bool>>
        {
            { nameof(IgnoreCapitalizedWords), () => IgnoreCapitalizedWords },
            { nameof(IgnoreWordsWithDigits), () => IgnoreWordsWithDigits },
            { nameof(IgnoreURLsAndEmailAddresses), () => IgnoreURLsAndEmailAddresses },
            { nameof(AllowMixedCase), () => AllowMixedCase }
        };

        private void SetChoice(string name, bool value)
        {
            switch (name)
            {
                case nameof(IgnoreCapitalizedWords): IgnoreCapitalizedWords = value; break;
                case nameof(IgnoreWordsWithDigits): IgnoreWordsWithDigits = value; break;
                case nameof(IgnoreURLsAndEmailAddresses): IgnoreURLsAndEmailAddresses = value; break;
                case nameof(AllowMixedCase): AllowMixedCase = value; break;
            }
        }

        /// <summary>Takes the user's saved option choices, when options are enabled and a file is named.</summary>
        internal void LoadUserOptions()
        {
            if (!OptionsEnabled || string.IsNullOrEmpty(OptionsFileName)) return;
            try
            {
                using (IsolatedStorageFile store = IsolatedStorageFile.GetUserStoreForAssembly())
                {
                    if (!store.FileExists(OptionsFileName)) return;
                    using (var stream = new IsolatedStorageFileStream(OptionsFileName, FileMode.Open, store))
                        foreach (XElement choice in XElement.Load(stream).Elements())
                            SetChoice(choice.Name.LocalName, (bool)choice);
                }
            }
            catch (IsolatedStorageException)
            {
                // Without a store for this user the designer's choices stand.
            }
        }

        /// <summary>Keeps the user's option choices for the next time.</summary>
        internal void SaveUserOptions()
        {
            if (!OptionsEnabled || string.IsNullOrEmpty(OptionsFileName)) return;
            var options = new XElement("Options", ChoiceGetters.Select(c => new XElement(c.Key, c.Value())));
            try
            {
                using (IsolatedStorageFile store = IsolatedStorageFile.GetUserStoreForAssembly())
                using (var stream = new IsolatedStorageFileStream(OptionsFileName, FileMode.Create, store))
                    options.Save(stream);
            }
            catch (IsolatedStorageException)
            {
                // Without a store for this user the choices last until the program ends.
            }
        }

        /// <summary>The first wrong word at or after a position, or Nothing.</summary>
        internal BadWord FindError(string text, int from, out bool duplicate)
        {
            foreach (var error in Errors(text, from, text.Length))
            {
                duplicate = error.Value;
                return error.Key;
            }
            duplicate = false;
            return null;
        }

        /// <summary>The wrong words starting in a range of the text, each told whether it is a repeat.</summary>
        internal IEnumerable<KeyValuePair<BadWord, bool>> Errors(string text, int from, int to)
        {
            var skipped = new List<Match>();
            if (IgnoreURLsAndEmailAddresses) skipped.AddRange(AddressPattern.Matches(text).Cast<Match>());
            Match previous = null;
            for (Match m = WordPattern.Match(text); m.Success && m.Index < to; previous = m, m = m.NextMatch())
            {
                if (m.Index < from) continue;
                if (skipped.Any(s => m.Index >= s.Index && m.Index < s.Index + s.Length)) continue;
                if (WarnDuplicates && previous != null && IsRepeat(text, previous, m))
                    yield return new KeyValuePair<BadWord, bool>(new BadWord(m.Value, m.Index), true);
                else if (!IsCorrect(m.Value))
                    yield return new KeyValuePair<BadWord, bool>(new BadWord(m.Value, m.Index), false);
            }
        }

        /// <summary>True when a word is spelt right or is to be let through.</summary>
        internal bool IsCorrect(string word)
        {
            if (word.All(char.IsDigit)) return true;
            if (IgnoreWordsWithDigits && word.Any(char.IsDigit)) return true;
            if (IgnoreCapitalizedWords && word.Length > 1 && word == word.ToUpperInvariant() && word.Any(char.IsLetter)) return true;
            string plain = word.Replace('’', '\'');
            if (mIgnored.Contains(plain) || UserWords.Contains(plain)) return true;
            WordList dictionary = Dictionary;
            if (dictionary.Check(plain)) return true;
            return (AllowAnyCase || AllowMixedCase) && dictionary.Check(plain.ToLowerInvariant());
        }

        internal List<string> Suggest(string word)
        {
            string plain = word.Replace('’', '\'');
            var list = Dictionary.Suggest(plain).ToList();
            if (IncludeUserDictionaryInSuggestions)
                list.InsertRange(0, UserWords.Where(w => string.Equals(w, plain, StringComparison.OrdinalIgnoreCase) && w != plain));
            return list;
        }

        internal void IgnoreAll(string word)
        {
            mIgnored.Add(word.Replace('’', '\''));
        }

        /// <summary>Adds a word to the user dictionary file.</summary>
        internal void AddToUserDictionary(string word)
        {
            string plain = word.Replace('’', '\'');
            UserWords.Add(plain);
            if (!string.IsNullOrEmpty(UserDictionaryFile))
                File.AppendAllText(UserDictionaryFile, plain + Environment.NewLine);
        }

        internal HashSet<string> UserWords
        {
            get
            {
                if (mUserWords == null)
                {
                    mUserWords = new HashSet<string>(StringComparer.Ordinal);
                    if (!string.IsNullOrEmpty(UserDictionaryFile) && File.Exists(UserDictionaryFile))
                        foreach (string line in File.ReadAllLines(UserDictionaryFile))
                            if (line.Trim().Length > 0) mUserWords.Add(line.Trim());
                }
                return mUserWords;
            }
        }

        /// <summary>Writes the user dictionary file anew with the given words.</summary>
        internal void SetUserWords(IEnumerable<string> words)
        {
            mUserWords = new HashSet<string>(words, StringComparer.Ordinal);
            if (!string.IsNullOrEmpty(UserDictionaryFile))
                File.WriteAllLines(UserDictionaryFile, mUserWords.ToArray());
        }

        private static bool IsRepeat(string text, Match first, Match second)
        {
            if (!string.Equals(first.Value, second.Value, StringComparison.OrdinalIgnoreCase)) return false;
            int gapStart = first.Index + first.Length;
            string gap = text.Substring(gapStart, second.Index - gapStart);
            return gap.Length > 0 && gap.Trim().Length == 0;
        }

        private WordList Dictionary
        {
            get
            {
                string path = DictionaryPath();
                lock (Dictionaries)
                {
                    WordList list;
                    if (!Dictionaries.TryGetValue(path, out list))
                    {
                        list = WordList.CreateFromFiles(path);
                        Dictionaries[path] = list;
                    }
                    return list;
                }
            }
        }

        private string DictionaryPath()
        {
            var candidates = new List<string>();
            if (!string.IsNullOrEmpty(DictFilePath))
                candidates.Add(Directory.Exists(DictFilePath) ? Path.Combine(DictFilePath, "en_US.dic") : DictFilePath);
            else
            {
                candidates.Add(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "en_US.dic"));
                candidates.Add("/usr/share/hunspell/en_US.dic");
            }
            foreach (string candidate in candidates)
                if (File.Exists(candidate)) return candidate;
            throw new FileNotFoundException("No spelling dictionary was found.", candidates[candidates.Count - 1]);
        }
    }
}
