/*
 * Value sets for settings. When passed to AddItem they are saved by member name, so
 * OperationTypes.Both is stored as "Both".
 */
namespace EVDARIA.DocumentConfiguration
{
    public enum WordProcessorTypes
    {
        CorelWordPerfect,   // "CorelWordPerfect"
        MicrosoftWord,      // "MicrosoftWord"
        Unknown,            // "Unknown"
    }

    public enum OperationTypes
    {
        Compression,        // "Compression"
        Indexing,           // "Indexing"
        Both,               // "Both"
        Unknown,            // "Unknown"
    }

    public enum CompressionPageLayoutTypes
    {
        LeftToRightThenTopToBottom, // 0
        TopToBottomThenLeftToRight, // 1
        Unknown,                    // 2
        // Sent by 004's Indexing and Condensing (JobMgr), for which no member above fits.
        OnePagePerOnePage,          // 3
        BookIndex,                  // 4
    }

}
