// Stand-in for Keyoti RapidSpell Desktop .NET: the enumerations, option types, event arguments and
// dialog texts its callers name.
using System;

namespace Keyoti.RapidSpell
{
    public enum LanguageType
    {
        English = 0
    }

    public enum OperationScope
    {
        Document = 0
    }

    public enum SuggestionsMethodType
    {
        HashingSuggestions = 0
    }

    public enum UnderlineStyle
    {
        Wave = 0
    }

    /// <summary>The texts the spelling dialog and its option and user dictionary forms show.</summary>
    public class Texts
    {
        public string AddButtonText { get; set; } = "A&dd";
        public string CancelButtonText { get; set; } = "Canc&el";
        public string ChangeAllButtonText { get; set; } = "Chan&ge All";
        public string ChangeButtonText { get; set; } = "&Change";
        public string CheckCompletePopUpText { get; set; } = "The spelling check is complete.";
        public string CheckCompletePopUpTitle { get; set; } = "Spelling";
        public string CheckingSpellingText { get; set; } = "Checking Document...";
        public string DialogTitleText { get; set; } = "Spelling";
        public string FindSuggestionsLabelText { get; set; } = "Find Suggestions?";
        public string FindingSuggestionsLabelText { get; set; } = "Finding Suggestions...";
        public string FinishedCheckingSelectionPopUpText { get; set; } = "Finished checking selection, would you like to check the rest of the text?";
        public string FinishedCheckingSelectionPopUpTitle { get; set; } = "Finished Checking Selection";
        public string IgnoreAllButtonText { get; set; } = "Ignore &All";
        public string IgnoreButtonText { get; set; } = "&Ignore";
        public string InDictionaryLabelText { get; set; } = "In Dictionary:";
        public string NoSuggestionsText { get; set; } = "No Suggestions.";
        public string NotInDictionaryLabelText { get; set; } = "Not In Dictionary:";
        public string OptionsButtonText { get; set; } = "Options...";
        public string OptionsFormAdvancedSettingsText { get; set; } = "Advanced Settings";
        public string OptionsFormAlwaysSuggestCorrectionsText { get; set; } = "Always suggest corrections";
        public string OptionsFormBasicSettingsText { get; set; } = "Basic Settings";
        public string OptionsFormCancelText { get; set; } = "Cancel";
        public string OptionsFormCheckAsYouTypeText { get; set; } = "Check spelling as you type";
        public string OptionsFormIgnoreImproperCaseText { get; set; } = "Ignore improper case";
        public string OptionsFormIgnoreInternetAddressesText { get; set; } = "Ignore internet addresses and emails";
        public string OptionsFormIgnoreWordsInUppercaseText { get; set; } = "Ignore words in UPPERCASE";
        public string OptionsFormIgnoreWordsWithNumbersText { get; set; } = "Ignore words with numbers";
        public string OptionsFormOKText { get; set; } = "OK";
        public string OptionsFormRecheckTextText { get; set; } = "Recheck Text";
        public string OptionsFormSuggestFromMainDictionaryOnlyText { get; set; } = "Suggest from main dictionary only";
        public string OptionsFormTitleText { get; set; } = "Spelling";
        public string OptionsFormUserDictionaryEditText { get; set; } = "User Dictionary...";
        public string RemoveDuplicateWordText { get; set; } = "Remove duplicate word";
        public string ResumeButtonText { get; set; } = "&Resume";
        public string SuggestionsLabelText { get; set; } = "Suggestions:";
        public string UndoButtonText { get; set; } = "Undo";
        public string UserDictionaryFormAddText { get; set; } = "Add";
        public string UserDictionaryFormCancelText { get; set; } = "Cancel";
        public string UserDictionaryFormContentsText { get; set; } = "User Dictionary Contents";
        public string UserDictionaryFormDeleteText { get; set; } = "Delete";
        public string UserDictionaryFormDictionaryLabelText { get; set; } = "Dictionary:";
        public string UserDictionaryFormOKText { get; set; } = "OK";
        public string UserDictionaryFormTitleText { get; set; } = "User Dictionary";
        public string UserDictionaryFormWordLabelText { get; set; } = "Word:";
    }
}

namespace Keyoti.RapidSpell.Options
{
    public class UserOptions
    {
        /// <summary>Where the user's option choices are kept.</summary>
        public enum StorageType
        {
            IsolatedStorage = 0
        }
    }
}

namespace Keyoti.RapidSpell.Event
{
    /// <summary>A word the checker found wrong, at a zero-based position of the text.</summary>
    public class BadWord
    {
        public BadWord(string word, int startPosition)
        {
            Word = word;
            StartPosition = startPosition;
        }

        public string Word { get; }
        public int StartPosition { get; }
        public int EndPosition => StartPosition + Word.Length;
    }

    public class WordChangedEventArgs : EventArgs
    {
        public WordChangedEventArgs(BadWord badWord, string replacement)
        {
            BadWord = badWord;
            Replacement = replacement;
        }

        public BadWord BadWord { get; }

        /// <summary>The new text, or the remove-duplicate-word text when a repeated word was removed.</summary>
        public string Replacement { get; }
    }

    public delegate void WordChangedEventHandler(object sender, WordChangedEventArgs e);
}
