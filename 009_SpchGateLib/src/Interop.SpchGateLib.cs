/*
 * Wraps an external speech-recognition engine's COM object so .NET code can call it like an
 * ordinary class. Each method is an extern stub that the runtime forwards to the engine,
 * identified by its DispId, with nothing done in managed code. Most calls return an asrc code and
 * take an lFlags integer first. Many calls pass time positions (lTimeStart, lTimeEnd, lTimeStamp)
 * that tie text back to audio, so results from one call can feed another. Engine notifications
 * reach .NET through the event interface named on the class.
 */
namespace SpchGateLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The attributes make the runtime create the COM object for this Guid when the class is
    /// constructed, since FCanCreate marks it creatable. ClassInterfaceType.None means no extra
    /// class interface is generated, so callers work through the implemented interfaces.
    /// ComSourceInterfaces takes a list ended by a double null and names _ISpchGateEvents as the
    /// outgoing interface; _ISpchGateEvents_Event is its .NET event form.
    /// </summary>
    [ComImport]
    [Guid("5F196E20-CE11-465A-958A-D1F14B128C0F")]
    [ComSourceInterfaces("SpchGateLib._ISpchGateEvents\x00\x00")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class SpchGateClass : ISpchGate, SpchGate, _ISpchGateEvents_Event {
        
        /// <summary>
        /// InternalCall with extern means there is no managed body, and the call goes straight to
        /// the COM object. A failing HRESULT comes back as an exception, while the asrc value is a
        /// separate result that the engine returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Connect([In] int lFlags);
        
        /// <summary>
        /// lTimeStart and lTimeEnd give the range of recognised text that sNewText replaces, in the
        /// same units the time-stamp methods below return. The string is passed to the engine as a
        /// BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Correct([In] int lFlags, [In] int lTimeStart, [In] int lTimeEnd, [In] [MarshalAs(UnmanagedType.BStr)] string sNewText);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Close([In] int lFlags);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Open([In] int lFlags);
        
        /// <summary>
        /// The same start and end time pair sets the span to play, and playCmd chooses the
        /// ePlayCommand action.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Play(
                        [In] int lFlags, 
                        [In] [ComAliasName("SpchGateLib.ePlayCommand")] ePlayCommand playCmd, 
                        [In] int lTimeStart, 
                        [In] int lTimeEnd);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc ShowUsers([In] int lFlags);
        
        /// <summary>
        /// ShowTopics and ShowSetup take a command enum to choose the action, while ShowUsers takes
        /// only flags.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc ShowTopics([In] int lFlags, [In] [ComAliasName("SpchGateLib.eTopicCommand")] eTopicCommand cmd);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc ShowSetup([In] int lFlags, [In] [ComAliasName("SpchGateLib.eSetupCommand")] eSetupCommand cmd);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Start([In] int lFlags);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Stop([In] int lFlags);
        
        /// <summary>
        /// sFileName is passed to the engine as a BSTR, and the engine works out the path.
        /// SaveSession, LoadSession and the async forms all share this pattern.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(14)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc SaveSession([In] int lFlags, [In] [MarshalAs(UnmanagedType.BStr)] string sFileName);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(15)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc ClearSession([In] int lFlags);
        
        /// <summary>
        /// TranscribeCancel, further down, is the separate call that pairs with this one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(16)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc TranscribeFile([In] int lFlags, [In] [MarshalAs(UnmanagedType.BStr)] string sFileName);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(17)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc TranscribeCancel([In] int lFlags);
        
        /// <summary>
        /// The four integers are edges in left, top, right, bottom order, matching the parameter
        /// names as written.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(18)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc ResultsBoxPosition(
                        [In] int lFlags, 
                        [In] int lLeft, 
                        [In] int lTop, 
                        [In] int lRight, 
                        [In] int lBotton);
        
        /// <summary>
        /// lTimeStamp is passed as a plain integer. Time stamps that later calls return are
        /// measured on whatever base the engine keeps.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc ResetTimeStamp([In] int lFlags, [In] int lTimeStamp);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc SaveSpeechFiles([In] int lFlags);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(26)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Backup([In] int lFlags, [In] [MarshalAs(UnmanagedType.BStr)] string sFileName);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(27)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Restore([In] int lFlags, [In] [MarshalAs(UnmanagedType.BStr)] string sFileName);
        
        /// <summary>
        /// lFireTextEvents is an int rather than a bool, so the engine reads it with its own
        /// convention. LoadSessionAsync, at DispId 75, takes exactly the same arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(28)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc LoadSession(
                        [In] int lFlags, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sFileName, 
                        [In] int lFireTextEvents);
        
        /// <summary>
        /// The word is returned through an out BSTR, which the marshaler turns into a managed
        /// string. FindType together with lFindParam chooses which word is looked up, and
        /// GetWordCharPos takes the same pair.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(56)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc GetWordString(
                        [In] int lFlags, 
                        [Out] [MarshalAs(UnmanagedType.BStr)] out string sWord, 
                        [In] [ComAliasName("SpchGateLib.eFindType")] eFindType FindType, 
                        [In] int lFindParam);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(57)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc GetWordCharPos(
                        [In] int lFlags, 
                        out int plCharPos, 
                        [In] [ComAliasName("SpchGateLib.eFindType")] eFindType FindType, 
                        [In] int lFindParam);
        
        /// <summary>
        /// GetWordTag takes a time stamp and returns a tag, and GetWordTimeStamp below takes a tag
        /// and returns a time stamp. Both use out ints, so callers can move between the two kinds
        /// of position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(58)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc GetWordTag([In] int lFlags, out int plTag, [In] int lTimeStamp);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(59)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc GetWordTimeStamp(
                        [In] int lFlags, 
                        out int plTimeStamp, 
                        [In] int lTag);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(61)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Rebuild([In] int lFlags);
        
        /// <summary>
        /// sChoices is passed by ref as a COM SAFEARRAY, so the engine can fill it or replace it
        /// with a new array. lMaxCount is the caller's limit. Unlike most methods here, the result
        /// is a bool instead of an asrc.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(63)]
        public virtual extern bool GetChoices(
                        [In] int lTimeStart, 
                        [In] int lTimeEnd, 
                        [In] int lMaxCount, 
                        [In] [Out()] ref Array sChoices);
        
        /// <summary>
        /// SpecialName marks this as the getter of an indexed property named Speakers. C# cannot
        /// declare such a property, so callers call get_Speakers(index) directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(65)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Speakers([In] int lIndex);
        
        /// <summary>
        /// Returns a plain int computed from lTimeStamp, not an asrc, so no status code comes back
        /// with it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(68)]
        public virtual extern int GetTimeAfter([In] int lFlags, [In] int lTimeStamp);
        
        /// <summary>
        /// Returns the text between two time stamps directly as a string, with no asrc code.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(69)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetPhrase([In] int lTimeStampStart, [In] int lTimeStampEnd);
        
        /// <summary>
        /// The Async forms have their own DispIds separate from their blocking counterparts, and
        /// they take the same parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(70)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc OpenAsync([In] int lFlags);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(71)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc StartAsync([In] int lFlags);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(72)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc CorrectAsync(
                        [In] int lFlags, [In] int lTimeStart, 
                        [In] int lTimeEnd, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sNewText);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(73)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc ShowUsersAsync([In] int lFlags);
        
        /// <summary>
        /// SetEvent and SetEventEx return bool. SetEventEx adds flags, a second event2_t set and
        /// lUnused around the same fFire and event_t arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(74)]
        public virtual extern bool SetEvent([In] bool fFire, [In] [ComAliasName("SpchGateLib.event_t")] event_t events);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(75)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc LoadSessionAsync(
                        [In] int lFlags, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sFileName, 
                        [In] int lFireTextEvents);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(76)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc SaveSessionAsync(
                        [In] int lFlags, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sFileName);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(77)]
        public virtual extern void Disconnect([In] int lFlags);
        
        /// <summary>
        /// plMinuteArray is a by-ref SAFEARRAY that the engine writes. HistogramFromFile does the
        /// same but reads from sFileName.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(78)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc Histogram([In] [Out()] ref Array plMinuteArray);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(79)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc HistogramFromFile(
                        [In] [MarshalAs(UnmanagedType.BStr)] string sFileName, 
                        [In] [Out()] ref Array plMinuteArray);
        
        /// <summary>
        /// The utterance text comes back through an out BSTR. lContainingTime is a single time
        /// position, not a range.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(80)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc GetUtterance(
                        [In] int lContainingTime, 
                        [MarshalAs(UnmanagedType.BStr)] out string sUtterance);
        
        /// <summary>
        /// Takes flags and four BSTR strings and returns an int instead of an asrc.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(81)]
        public virtual extern int SetPropertyEx(
                        [In] int lFlags, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sValue1, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sValue2, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sValue3, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sValue4);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(82)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc AddWordAsync(
                        [In] int lFlags, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string saSpoken, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sWritten);
        
        /// <summary>
        /// The trailing lUnused must still be supplied, because a COM call needs every declared
        /// parameter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(84)]
        public virtual extern bool SetEventEx(
                        [In] int lFlags, 
                        [In] bool fFire, 
                        [In] [ComAliasName("SpchGateLib.event_t")] event_t events, 
                        [In] [ComAliasName("SpchGateLib.event2_t")] event2_t events2, 
                        [In] int lUnused);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(85)]
        [return: ComAliasName("SpchGateLib.asrc")]
        public virtual extern asrc NewUser([In] int lFlags);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(89)]
        public virtual extern void SessionDebug();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(90)]
        public virtual extern void SetLogState();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(91)]
        public virtual extern bool TestChanges(
                        [In] int iStart, 
                        [In] int iNumChars, 
                        [In] [MarshalAs(UnmanagedType.BStr)] string sText);
        
        /// <summary>
        /// Takes an integer DialogId and returns nothing, so any error can only show up as an
        /// exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(93)]
        public virtual extern void ShowDragonDialog([In] int DialogId);
    }
}
