/*
 * Declares the managed view of a native COM object that holds a transcript stream, so the program
 * can call it through interop. Each member is tied to a fixed dispatch ID. Because the interface
 * is imported and has no InterfaceType attribute, it is dual, so early-bound calls also go through
 * the vtable in declaration order; reordering members would call the wrong native entries.
 * Positions, lengths and times cross as ints and strings as BSTRs. Structured data crosses as
 * SAFEARRAYs of stream_text_t, correction_t or range_t records. A failing HRESULT from the native
 * side surfaces as an exception rather than as a false result.
 */
namespace UtteranceStreamLib
{
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport means the runtime supplies no implementation. The GUID serves as the interface ID
    /// when a COM object is cast to this type, so it has to match the native type library.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("773C1A7D-A9BF-4908-9BEC-C8EE630BBD8B")]
    [TypeLibTypeAttribute(((short)(4288)))]
    public interface IUtteranceStream
    {
        
        /// <summary>
        /// The records cross as a SAFEARRAY of stream_text_t, and their count is passed beside the
        /// array in lTextArrayLength. Because the array is passed by ref, the caller's variable may
        /// point to a different array after the call.
        /// </summary>
        [DispIdAttribute(1)]
        bool AppendFromDictation(
                        [InAttribute()] int iTimeOfDay, 
                        [InAttribute()] int iPosition, 
                        [InAttribute()] bool fOverwrite, 
                        [InAttribute()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(stream_text_t))] ref System.Array StreamTextArray, 
                        [InAttribute()] int lTextArrayLength);
        
        /// <summary>
        /// Save and Load both take plain file names marshalled as BSTRs; Load also takes a second
        /// file name.
        /// </summary>
        [DispIdAttribute(2)]
        void Save([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sFileName);
        
        [DispIdAttribute(3)]
        void Load([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sFileName, [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sCharacterDebugFile);
        
        /// <summary>
        /// All eight arguments are input-only; the new state crosses as the state_t enumeration
        /// alias rather than as a raw int.
        /// </summary>
        [DispIdAttribute(4)]
        bool Modify(
                        [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sText, 
                        [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sDictated, 
                        [InAttribute()] bool fOverwrite, 
                        [InAttribute()] int iSelectionLength, 
                        [InAttribute()] int iPosition, 
                        [InAttribute()] [ComAliasName("UtteranceStreamLib.state_t")] state_t newState, 
                        [InAttribute()] bool fIgnore, 
                        [InAttribute()] bool fIsMarkerOrSpeaker);
        
        /// <summary>
        /// iTimeStart and iTimeEnd are [In, Out] refs, so they must be initialised before the call
        /// and hold the native results after it.
        /// </summary>
        [DispIdAttribute(5)]
        void SelectionToTimeRange(
                        [InAttribute()] int iStart, 
                        [InAttribute()] int iLength, 
                        [InAttribute()] [OutAttribute()] ref int iTimeStart, 
                        [InAttribute()] [OutAttribute()] ref int iTimeEnd);
        
        /// <summary>
        /// The two flags have no InAttribute, but as by-value parameters they are still input-only.
        /// </summary>
        [DispIdAttribute(6)]
        void Debug([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sOutputFile, bool fFixErrors, bool fCharactersOnly);
        
        [DispIdAttribute(7)]
        bool TokenTrimRight([InAttribute()] int iPosition, [InAttribute()] int iLength);
        
        /// <summary>
        /// The SAFEARRAY of correction_t records and fError are both in/out. fError is a separate
        /// flag beside the bool result, so a caller checks both.
        /// </summary>
        [DispIdAttribute(8)]
        bool GetCorrections(
                        [InAttribute()] [OutAttribute()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(correction_t))] ref System.Array CorrectionsArray, 
                        [InAttribute()] bool fForceLowerCase, 
                        [InAttribute()] [OutAttribute()] ref bool fError);
        
        /// <summary>
        /// Returns the toggle_correction_result enumeration rather than a bool, so callers can tell
        /// more than two outcomes apart.
        /// </summary>
        [DispIdAttribute(9)]
        [return: ComAliasName("UtteranceStreamLib.toggle_correction_result")]
        toggle_correction_result ToggleCorrection([InAttribute()] int iPosition);
        
        /// <summary>
        /// The four results are plain out parameters, so callers need not initialise them.
        /// </summary>
        [DispIdAttribute(10)]
        void GetUtterance(
                        [InAttribute()] int iPosition, 
                        [InAttribute()] bool fHighlighted, 
                        out int iStart, 
                        out int iLength, 
                        out int iStartTime, 
                        out int iEndTime);
        
        [DispIdAttribute(11)]
        bool Remove(
                        [InAttribute()] int iStart, 
                        [InAttribute()] int iLength, 
                        [InAttribute()] bool fKeyboardEdit, 
                        [InAttribute()] bool fIgnore, 
                        [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sExpected);
        
        /// <summary>
        /// This is the opposite mapping to SelectionToTimeRange, but here the results are out
        /// parameters rather than in/out refs.
        /// </summary>
        [DispIdAttribute(12)]
        void TimeRangeToSelection(
                        [InAttribute()] int iStartTime, 
                        [InAttribute()] int iEndTime, 
                        out int iStart, 
                        out int iLength);
        
        /// <summary>
        /// Returns the time as an int, in the same units as the other time values.
        /// </summary>
        [DispIdAttribute(13)]
        int PositionToTime([InAttribute()] int iPosition);
        
        /// <summary>
        /// Fills or replaces three SAFEARRAYs of range_t records in one call, one for each kind of
        /// range.
        /// </summary>
        [DispIdAttribute(14)]
        void Recolor(
                        [InAttribute()] [OutAttribute()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(range_t))] ref System.Array DictationRangeArray, 
                        [InAttribute()] [OutAttribute()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(range_t))] ref System.Array CorrectionRangeArray, 
                        [InAttribute()] [OutAttribute()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(range_t))] ref System.Array AppliedRangeArray);
        
        /// <summary>
        /// The misspelt name must stay as it is, since it has to match the native member at this
        /// dispatch ID.
        /// </summary>
        [DispIdAttribute(15)]
        bool WithinTraslatedToken([InAttribute()] int iPosition, [InAttribute()] int iLength, out int iNewStart, out int iNewLength);
        
        /// <summary>
        /// Unlike GetCorrections, this exchanges a single correction_t record by ref instead of an
        /// array.
        /// </summary>
        [DispIdAttribute(19)]
        bool GetCorrection([InAttribute()] int iPosition, [InAttribute()] [OutAttribute()] ref correction_t Correction);
        
        [DispIdAttribute(21)]
        bool IsMarkerOrSpeaker([InAttribute()] int lPosition);
        
        /// <summary>
        /// iLength is in/out, so its value after the call comes from the native side.
        /// </summary>
        [DispIdAttribute(22)]
        bool AppendStreamChunk([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sFileName, [InAttribute()] [OutAttribute()] ref int iLength);
        
        [DispIdAttribute(23)]
        bool SaveStreamChunk(
                        [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string sFileName, 
                        [InAttribute()] int iStart, 
                        [InAttribute()] [OutAttribute()] ref int iLength);
        
        [DispIdAttribute(24)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCharacter([InAttribute()] int lPosition);
        
        /// <summary>
        /// iPosition is in/out, so a caller can pass the returned value back in to step through
        /// markers one call at a time.
        /// </summary>
        [DispIdAttribute(26)]
        bool GetNextMarker(
                        [InAttribute()] [OutAttribute()] ref int iPosition, 
                        out int iMarkerStart, 
                        out int iMarkerLength, 
                        [MarshalAs(UnmanagedType.BStr)] out string sDictated);
        
        [DispIdAttribute(27)]
        [return: ComAliasName("UtteranceStreamLib.state_t")]
        state_t GetState([InAttribute()] int iPosition);
        
        /// <summary>
        /// words is an out SAFEARRAY, so the native side creates it and any array the caller held
        /// before is not passed in.
        /// </summary>
        [DispIdAttribute(29)]
        bool GetWordsByUtterance(
                        [InAttribute()] int iIndex, 
                        [ComAliasName("UtteranceStreamLib.state_t")] out state_t pState, 
                        out int iStartTime, 
                        out int iEndTime, 
                        [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(stream_text_t))] out System.Array words);
        
        /// <summary>
        /// Returns the marker_t enumeration and reports where that marker sits through
        /// iMarkerPosition.
        /// </summary>
        [DispIdAttribute(30)]
        [return: ComAliasName("UtteranceStreamLib.marker_t")]
        marker_t GetMarkerTypeBefore(
                        [InAttribute()] int iCharacterAfterStart, 
                        out int iMarkerPosition);
        
        [DispIdAttribute(32)]
        bool IsTokenStart([InAttribute()] int iPosition);
        
        [DispIdAttribute(33)]
        void CreateField([InAttribute()] int iPosition);
        
        [DispIdAttribute(34)]
        bool NextField([InAttribute()] int iPosition, [InAttribute()] bool fForward, out int iStart, out int iLength);
        
        [DispIdAttribute(35)]
        bool isField([InAttribute()] int iPosition, out int iFieldStart, out int iFieldLength);
        
        /// <summary>
        /// plMinuteArray has no MarshalAs attribute, unlike the other array parameters, so it uses
        /// the interop default for System.Array.
        /// </summary>
        [DispIdAttribute(37)]
        bool CorrectedWordsPerMinute([InAttribute()] int iMinuteCount, [InAttribute()] [OutAttribute()] ref System.Array plMinuteArray);
        
        /// <summary>
        /// Both flags are inputs; RemoveTimeStamps takes no arguments.
        /// </summary>
        [DispIdAttribute(38)]
        bool InsertTimeStamps([InAttribute()] bool fTimeOfDay, [InAttribute()] bool f24Hour);
        
        [DispIdAttribute(39)]
        bool RemoveTimeStamps();
        
        [DispIdAttribute(40)]
        bool IsUtteranceStart([InAttribute()] int iPosition);
        
        [DispIdAttribute(41)]
        bool SelectionCrossesUtterances([InAttribute()] [OutAttribute()] ref bool fError, [InAttribute()] int iStart, [InAttribute()] int iLength);
        
        [DispIdAttribute(42)]
        bool IsInHighlightedUterance([InAttribute()] int iPosition);
        
        [DispIdAttribute(45)]
        void RenumberQs();

		[DispIdAttribute(46)]
		bool ClickAt([InAttribute()] int iSelStart);

		[DispIdAttribute(47)]
		bool GetNextConflict([InAttribute()] [OutAttribute()] ref int iPosition, [InAttribute()] [OutAttribute()] ref int iLength);

		/// <summary>
		/// iStart is a plain ref without attributes, which defaults to in/out just like the
		/// attributed iLength.
		/// </summary>
		[DispIdAttribute(48)]
		bool IsConflicts([InAttribute()] int iPosition, ref int iStart, [InAttribute()] [OutAttribute()] ref int iLength);

		/// <summary>
		/// Takes only a start position and a digit and returns nothing.
		/// </summary>
		[DispIdAttribute(49)]
		void ResolveConflict([InAttribute()] int iStart, [InAttribute()] int iDigit);

		[DispIdAttribute(51)]
		void DeleteLastToken(out int iStart, out int iLength);

		/// <summary>
		/// Unlike GetNextMarker, iPosition here is input-only, so a caller moving forward must
		/// compute the next start itself from the returned text range.
		/// </summary>
		[DispIdAttribute(52)]
		bool GetNextSREText([InAttribute()] int iPosition, out int iTextStart, out int iTextLength, [MarshalAs(UnmanagedType.BStr)] out string sDictated);

		[DispIdAttribute(53)]
		bool CanToggle([InAttribute()] int iPosition);

		[DispIdAttribute(54)]
		bool HasFields();

		/// <summary>
		/// The field text comes back as a BSTR converted to a managed string.
		/// </summary>
		[DispIdAttribute(55)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFieldText([InAttribute()] int iPosition);

		/// <summary>
		/// fForward picks the search direction, and the result is a position rather than a bool.
		/// </summary>
		[DispIdAttribute(56)]
		int NextUtteranceStart([InAttribute()] int iCurrentPosition, [InAttribute()] bool fForward);

		[DispIdAttribute(58)]
		bool IsBetweenHighlightedAndNextUtterance([InAttribute()] int iPosition);

		[DispIdAttribute(59)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string CurrentWord([InAttribute()] int iPosition);

		/// <summary>
		/// AddIndexItem and AddIndexLabel take the same three inputs. UpdateIndexes takes none.
		/// </summary>
		[DispIdAttribute(60)]
		bool AddIndexItem([InAttribute()] int iPosition, [InAttribute()] int iLength, [InAttribute()] int iIndexItemID);

		[DispIdAttribute(61)]
		bool AddIndexLabel([InAttribute()] int iPosition, [InAttribute()] int iLength, [InAttribute()] int iIndexItemID);

		[DispIdAttribute(62)]
		bool UpdateIndexes();

		/// <summary>
		/// Unlike PositionToTime, which returns an int, this returns the time of day already
		/// formatted as a string.
		/// </summary>
		[DispIdAttribute(63)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string PositionToTimeOfDayString([InAttribute()] int iPosition);

		/// <summary>
		/// Takes a time split into hours, minutes and seconds rather than the single int that
		/// PositionToTime returns.
		/// </summary>
		[DispIdAttribute(64)]
		int TimeToPosition([InAttribute()] int iHours, [InAttribute()] int iMinutes, [InAttribute()] int iSeconds);
	}
}
