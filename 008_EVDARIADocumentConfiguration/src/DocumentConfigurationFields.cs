/*
 * Lists every setting key a document-configuration file can hold. AddItem stores a member's name,
 * not its number, as the key.
 */
namespace EVDARIA.DocumentConfiguration
{
    public enum DocumentConfigurationFields
    {
        /// <summary>
        /// Numbering starts at 1 and each following member adds one, so LinesPerPage is 6. Renaming
        /// a member changes the key written to files; reordering changes only these numbers.
        /// </summary>
        WordProcessor = 1,
        OperationType,
        DocumentPath,
        NumberPreTextPages,
        NumberPostTextPages,
        LinesPerPage,
        AddLineNumbering,
        AddPageNumbering,
        AddBorders,
        LeftHeaderLine1,
        LeftHeaderLine2,
        LeftHeaderLine3,
        LeftFooterLine1,
        LeftFooterLine2,
        LeftFooterLine3,
        HeaderLine1,
        HeaderLine2,
        HeaderLine3,
        FooterLine1,
        FooterLine2,
        FooterLine3,
        RightHeaderLine1,
        RightHeaderLine2,
        RightHeaderLine3,
        RightFooterLine1,
        RightFooterLine2,
        RightFooterLine3,
        CompressionPageLayoutType,
        GroupIndexBookmarksByLetter,
        IndexBookmarkOutputPath,
        IndexPrintableOutputPath,
        CompressionOutputPath,
        IncludeNumbersAndSymbolsInWordIndex,
        NumberOfColumnsInPrintableWordIndex,
        PageNumbersOnQAPagesOnly,
        // Sent by 004's Indexing and Condensing (JobMgr), for which no member above fits.
        WritePagesOnRow13And23ForFontTooBig,
        IsLegalDocument,
    }

}
