Imports System.Web
Imports System.Net.Sockets


Partial Public Class SpiderForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Prepares the form for a new scan. It empties the result collections, zeroes the counters,
    ''' refills the excluded file extensions, and copies the current options and dictionary path to
    ''' all fifty workers. The m_option fields and m_ScanURL must hold this scan's values before the
    ''' call. The values are copied here, so later changes to those fields do not reach the workers
    ''' until Initialize runs again.
    ''' </summary>
    Private Sub Initialize()


        ' Initialize variables
        ButtonClose.Enabled = False

        ' Every per-scan collection is emptied first so the results of an earlier scan do not mix
        ' into this one. That lets Initialize be called again before each new scan.
        ParentURL.Clear()
        ' Each collection has its own Clear call. A per-scan collection added to the form needs
        ' its own line here, or it will still hold the previous scan's entries when the next scan
        ' begins.
        UrlType.Clear()
        Spidered.Clear()
        Scanned.Clear()
        ' All four dictionary match collections are cleared on every call, whatever the worker
        ' scan switches below are set to. Switching a check off between scans therefore still
        ' removes the matches it found earlier.
        OACDictionaryMatch.Clear()
        HLDictionaryMatch.Clear()
        GamblDictionaryMatch.Clear()
        UserDictionaryMatch.Clear()
        LinkStatus.Clear()
        ' The three HTML collections are emptied whether or not optionScanHTMLDoctor is on for
        ' this scan, just as LinkStatus is emptied whether or not broken links are scanned.
        HTMLError.Clear()
        HTMLWarning.Clear()
        HTMLRecommendation.Clear()
        IsThreading.Clear()
        ' Nothing later in this method adds to any of these collections, so every one of them, URL
        ' included, is empty on return. At that point the start address exists only in m_ScanURL.
        URL.Clear()

        ' From here to m_NumberofExternals every assignment takes a constant and none reads
        ' another field. None depends on the dictionary loads further down, so these counters are
        ' reset even if a later load fails or throws.
        m_idx = 0
        ' m_iExternalCount and m_NumberofExternals further down both start at 0. The two external
        ' values therefore agree at the start of a scan, just as the internal pair agree at 1.
        m_iExternalCount = 0
        ' This count starts at 1 while the external count starts at 0, and m_NumberofInternals
        ' below does the same. Change the two together, or the internal totals will differ by one.
        m_iInternalCount = 1
        ' m_iTotalLinks, m_NumberofLinks and m_NumberofHyperLinks are three separate totals. All
        ' three are zeroed in this method, so none of them carries a count over from the previous
        ' scan.
        m_iTotalLinks = 0
        m_InternalScanNum = 0
        ' Both scan numbers restart at 0, unlike m_iInternalCount and m_NumberofInternals, which
        ' start at 1. Do not assume the internal scan number and the internal count begin from the
        ' same value.
        m_ExternalScanNum = 0
        ' m_MatchNum, m_BrokenNum and m_HTMLProblemNum restart at zero in the same call that
        ' empties the match, LinkStatus and HTML collections. After Initialize, each tally and
        ' those collections both start from nothing.
        m_MatchNum = 0
        m_BrokenNum = 0
        m_HTMLProblemNum = 0
        ' m_iError is a numeric count and is separate from the Boolean m_UserDictError set further
        ' down. Resetting one does not touch the other, and this method resets both.
        m_iError = 0
        ' Set back to True so that a False left from an earlier scan does not carry into this one.
        m_bKeepSpidering = True
        ' m_ScanURL must already hold the start address when Initialize runs, because the root
        ' domain for this scan is taken from it here.
        m_RootDomain = GetRoot(m_ScanURL)

        ' The last indexes are zeroed together with m_IntIndex and m_ExtIndex below. At the start
        ' of a scan each current index therefore equals its last index, 0 for both internal and
        ' external.
        m_Last_Int_Index = 0
        m_Last_Ext_Index = 0

        m_IntIndex = 0
        m_IntIndex = 0
        m_ExtIndex = 0
        ' m_InternalScanNum and m_HTMLProblemNum are also assigned near the top of the method.
        ' These later assignments are the ones in effect on return, so a different starting value
        ' for either must be written here, or in both places, to take effect.
        m_InternalScanNum = 0
        m_HTMLProblemNum = 0
        ' The link totals start at 0 while m_NumberofInternals just below starts at 1. Before any
        ' page is processed the link totals read 0, but the internal total already reads 1.
        m_NumberofHyperLinks = 0
        m_NumberofLinks = 0
        m_NumberofInternals = 1
        ' This is the last counter reset. From here the method only fills ExcludedList and
        ' configures the workers, and neither step touches these counters.
        m_NumberofExternals = 0

        ' The extensions fill indices 1 to 48, and index 0 is not written here. ExcludedList must
        ' have an upper bound of at least 48, or these assignments throw IndexOutOfRangeException.
        ' Entries 1 to 48 are overwritten on every call, while any slots above 48 keep what they
        ' held.
        ExcludedList(1) = ".wmv"
        ' The entries are in no alphabetical or grouped order, and each is written to a fixed
        ' index. Inserting an extension in the middle means renumbering every entry after it,
        ' while appending avoids that.
        ExcludedList(2) = ".ico"
        ExcludedList(3) = ".pdf"
        ExcludedList(4) = ".csv"
        ExcludedList(5) = ".xls"
        ' Some entries begin with another entry: .mov is the start of .movie at index 43, and .tif
        ' is the start of .tiff at index 32. A test that checks whether a name contains or starts
        ' with an entry would already catch .movie through .mov. A test on the whole extension
        ' needs both entries.
        ExcludedList(6) = ".mov"
        ExcludedList(7) = ".mp3"
        ExcludedList(8) = ".mpeg"
        ExcludedList(9) = ".mpg"
        ExcludedList(10) = ".tga"
        ExcludedList(11) = ".gif"
        ExcludedList(12) = ".jpg"
        ExcludedList(13) = ".bmp"
        ExcludedList(14) = ".qt"
        ExcludedList(15) = ".zip"
        ' This is the only entry with an upper-case letter. Whether it also matches ".z" depends
        ' on how the list is compared.
        ExcludedList(16) = ".Z"
        ExcludedList(17) = ".exe"
        ExcludedList(18) = ".rtf"
        ExcludedList(19) = ".ram"
        ExcludedList(20) = ".xml"
        ExcludedList(21) = ".hlp"
        ExcludedList(22) = ".css"
        ExcludedList(23) = ".wav"
        ExcludedList(24) = ".arc"
        ExcludedList(25) = ".sea"
        ExcludedList(26) = ".hqx"
        ' Short entries such as .ps, .qt, .gz and .rm keep their leading dot. A name ending in
        ' .eps ends in ps but not in .ps, so the dot keeps .eps names from matching through this
        ' entry in a suffix test.
        ExcludedList(27) = ".ps"
        ExcludedList(28) = ".eps"
        ExcludedList(29) = ".dvi"
        ExcludedList(30) = ".avi"
        ExcludedList(31) = ".tgz"
        ExcludedList(32) = ".tiff"
        ExcludedList(33) = ".tex"
        ExcludedList(34) = ".gz"
        ExcludedList(35) = ".tar"
        ' .jpeg sits beside .jpg, just as .tiff sits beside .tif and .mpeg beside .mpg. Each
        ' spelling of an extension is its own entry, so a new file type needs every spelling it
        ' can appear under.
        ExcludedList(36) = ".jpeg"
        ExcludedList(37) = ".doc"
        ExcludedList(38) = ".txt"
        ExcludedList(39) = ".sit"
        ExcludedList(40) = ".bin"
        ExcludedList(41) = ".jfif"
        ExcludedList(42) = ".moov"
        ExcludedList(43) = ".movie"
        ExcludedList(44) = ".tif"
        ExcludedList(45) = ".aiff"
        ExcludedList(46) = ".cab"
        ExcludedList(47) = ".png"
        ' A 49th extension needs a slot at index 49, which the array declaration must already
        ' provide, since this method never resizes ExcludedList.
        ExcludedList(48) = ".rm"

        ' m_UserDictError starts False here and is only ever set to True below, never back to
        ' False, so one worker that fails to load the user dictionary marks the whole scan as
        ' failed even if the other 49 succeed.
        m_UserDictError = False
        ' This variable is reused for every worker's load result. Each worker's own block decides
        ' whether an error is recorded for it.
        Dim success As Boolean

        ' Each of the fifty workers, Task1 to Task50, gets the same values in the same order: scan
        ' switches, dictionary path, dictionary load, then timeout. A new option has to be added
        ' to all fifty blocks, or the workers that miss it keep whatever value they held before.
        Task1.optionScanOAC = m_optionScanOAC
        ' Each flag is read from the form field at the moment of this assignment, not from a local
        ' copy taken once. The fifty workers get identical values only if these fields do not
        ' change while Initialize is running.
        Task1.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task1.optionScanCasino = m_optionScanCasino
        Task1.optionScanHiddenLinks = m_optionScanHiddenLinks
        ' The form field is m_optionScanUser while the worker member is optionScanUserDict. The
        ' names differ, so search for both when tracing this option.
        Task1.optionScanUserDict = m_optionScanUser
        Task1.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task1.optionScanHL = m_optionScanHL
        ' The path is assigned before the load call in every block. Keep that order, so that
        ' Initialize_UserDict runs after the worker already holds this scan's path rather than the
        ' one from an earlier call.
        Task1.UserDictPath = m_optionUserDictPath
        ' Initialize_UserDict runs for every worker even when m_optionScanUser is False, and a
        ' failure does not stop the sequence. One scan therefore makes fifty load attempts with
        ' the same m_optionUserDictPath.
        success = Task1.Initialize_UserDict
        ' success is assigned from the load call before either test, so each block tests only its
        ' own worker's result. A False left in success by an earlier block is overwritten before
        ' it can be tested again.
        If success = False Then
            ' No branch leaves the method or skips ahead. After a failure, the message copy, this
            ' worker's timeout and every later worker are still processed.
            m_UserDictError = True
        End If

        ' This test uses the same condition as the flag test above. Both run when this worker
        ' fails, and neither runs when it succeeds.
        If success = False Then
            ' Each failing worker overwrites this message, so when several fail it holds the text
            ' of the last one. For example, if Task3 and Task7 both fail, the message comes from
            ' Task7. This method never clears m_UserDictErrMsg, so check m_UserDictError before
            ' showing it.
            m_UserDictErrMsg = Task1.UserDictErrMsg
        End If

        ' The timeout is assigned after Initialize_UserDict, so the dictionary load runs with
        ' whatever optionTimeOut the worker already held. In every block this assignment is the
        ' last step.
        Task1.optionTimeOut = m_optionTimeOut

        ' These are the same steps as for Task1. Any change to one worker's block must be repeated
        ' for all the others.
        Task2.optionScanOAC = m_optionScanOAC
        Task2.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task2.optionScanCasino = m_optionScanCasino
        Task2.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task2.optionScanUserDict = m_optionScanUser
        Task2.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task2.optionScanHL = m_optionScanHL
        Task2.UserDictPath = m_optionUserDictPath
        ' The loads run one after another, Task1 to Task50, and each call must return before the
        ' next worker's options are set. Initialize therefore takes as long as all fifty loads put
        ' together.
        success = Task2.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            ' UserDictErrMsg is read after the load call, so it reflects whatever that call left
            ' in the worker. Reading it earlier would give whatever the worker held before this
            ' load.
            m_UserDictErrMsg = Task2.UserDictErrMsg
        End If

        ' The timeout set here reaches the load only on the next Initialize. For example, if one
        ' scan used 30 and the option is then changed to 60, the next call loads the dictionary
        ' while the worker still holds 30 and sets 60 only afterwards.
        Task2.optionTimeOut = m_optionTimeOut

        Task3.optionScanOAC = m_optionScanOAC
        Task3.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task3.optionScanCasino = m_optionScanCasino
        Task3.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task3.optionScanUserDict = m_optionScanUser
        Task3.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task3.optionScanHL = m_optionScanHL
        Task3.UserDictPath = m_optionUserDictPath
        ' No Try block surrounds these calls. If Initialize_UserDict throws for this worker,
        ' Initialize ends here: Task3's timeout and every later worker keep the values they held
        ' before, and ButtonClose stays disabled.
        success = Task3.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task3.UserDictErrMsg
        End If

        Task3.optionTimeOut = m_optionTimeOut

        ' Apart from the worker name, every block from Task1 to Task50 has the same text. When
        ' editing one, compare it with Task1's block; a wrong name in the UserDictErrMsg line
        ' would copy another worker's message without any visible error.
        Task4.optionScanOAC = m_optionScanOAC
        Task4.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task4.optionScanCasino = m_optionScanCasino
        Task4.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task4.optionScanUserDict = m_optionScanUser
        Task4.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task4.optionScanHL = m_optionScanHL
        Task4.UserDictPath = m_optionUserDictPath
        success = Task4.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task4.UserDictErrMsg
        End If
        Task4.optionTimeOut = m_optionTimeOut

        Task5.optionScanOAC = m_optionScanOAC
        Task5.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task5.optionScanCasino = m_optionScanCasino
        Task5.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task5.optionScanUserDict = m_optionScanUser
        Task5.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task5.optionScanHL = m_optionScanHL
        Task5.UserDictPath = m_optionUserDictPath
        success = Task5.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task5.UserDictErrMsg
        End If
        ' A worker whose dictionary load failed still receives the timeout and all its options.
        ' Every worker is configured the same way whatever its load result.
        Task5.optionTimeOut = m_optionTimeOut

        Task6.optionScanOAC = m_optionScanOAC
        Task6.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task6.optionScanCasino = m_optionScanCasino
        Task6.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task6.optionScanUserDict = m_optionScanUser
        Task6.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task6.optionScanHL = m_optionScanHL
        Task6.UserDictPath = m_optionUserDictPath
        ' Initialize_UserDict is used as a value here, so its result must convert to Boolean.
        ' success keeps only that True or False, not the worker's message.
        success = Task6.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task6.UserDictErrMsg
        End If
        Task6.optionTimeOut = m_optionTimeOut

        Task7.optionScanOAC = m_optionScanOAC
        Task7.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task7.optionScanCasino = m_optionScanCasino
        Task7.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task7.optionScanUserDict = m_optionScanUser
        Task7.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task7.optionScanHL = m_optionScanHL
        Task7.UserDictPath = m_optionUserDictPath
        success = Task7.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            ' Task7's message survives to the end only if none of Task8 to Task50 fails
            ' afterwards, because any later failure replaces it.
            m_UserDictErrMsg = Task7.UserDictErrMsg
        End If

        Task7.optionTimeOut = m_optionTimeOut

        Task8.optionScanOAC = m_optionScanOAC
        Task8.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task8.optionScanCasino = m_optionScanCasino
        Task8.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task8.optionScanUserDict = m_optionScanUser
        Task8.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task8.optionScanHL = m_optionScanHL
        Task8.UserDictPath = m_optionUserDictPath
        success = Task8.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            ' This copy runs only on failure. The message of a worker whose load succeeds never
            ' reaches m_UserDictErrMsg, even if that message is not empty.
            m_UserDictErrMsg = Task8.UserDictErrMsg
        End If

        Task8.optionTimeOut = m_optionTimeOut

        Task9.optionScanOAC = m_optionScanOAC
        Task9.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task9.optionScanCasino = m_optionScanCasino
        Task9.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task9.optionScanUserDict = m_optionScanUser
        Task9.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task9.optionScanHL = m_optionScanHL
        Task9.UserDictPath = m_optionUserDictPath
        ' The parentheses make no difference here, since Visual Basic calls a parameterless member
        ' the same way with or without them.
        success = Task9.Initialize_UserDict()
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task9.UserDictErrMsg
        End If

        Task9.optionTimeOut = m_optionTimeOut

        Task10.optionScanOAC = m_optionScanOAC
        Task10.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task10.optionScanCasino = m_optionScanCasino
        Task10.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task10.optionScanUserDict = m_optionScanUser
        Task10.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task10.optionScanHL = m_optionScanHL
        Task10.UserDictPath = m_optionUserDictPath
        success = Task10.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task10.UserDictErrMsg
        End If

        Task10.optionTimeOut = m_optionTimeOut

        Task11.optionScanOAC = m_optionScanOAC
        Task11.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task11.optionScanCasino = m_optionScanCasino
        Task11.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task11.optionScanUserDict = m_optionScanUser
        Task11.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task11.optionScanHL = m_optionScanHL
        Task11.UserDictPath = m_optionUserDictPath
        success = Task11.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task11.UserDictErrMsg
        End If

        Task11.optionTimeOut = m_optionTimeOut

        Task12.optionScanOAC = m_optionScanOAC
        Task12.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task12.optionScanCasino = m_optionScanCasino
        Task12.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task12.optionScanUserDict = m_optionScanUser
        Task12.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task12.optionScanHL = m_optionScanHL
        Task12.UserDictPath = m_optionUserDictPath
        success = Task12.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task12.UserDictErrMsg
        End If

        Task12.optionTimeOut = m_optionTimeOut

        Task13.optionScanOAC = m_optionScanOAC
        Task13.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task13.optionScanCasino = m_optionScanCasino
        Task13.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task13.optionScanUserDict = m_optionScanUser
        Task13.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task13.optionScanHL = m_optionScanHL
        Task13.UserDictPath = m_optionUserDictPath
        ' If all fifty loads return False, the flag is set at Task1 and the message is replaced
        ' fifty times, ending with Task50's text.
        success = Task13.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task13.UserDictErrMsg
        End If

        Task13.optionTimeOut = m_optionTimeOut

        Task14.optionScanOAC = m_optionScanOAC
        Task14.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task14.optionScanCasino = m_optionScanCasino
        Task14.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task14.optionScanUserDict = m_optionScanUser
        Task14.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task14.optionScanHL = m_optionScanHL
        Task14.UserDictPath = m_optionUserDictPath
        success = Task14.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task14.UserDictErrMsg
        End If

        Task14.optionTimeOut = m_optionTimeOut

        Task15.optionScanOAC = m_optionScanOAC
        Task15.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task15.optionScanCasino = m_optionScanCasino
        Task15.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task15.optionScanUserDict = m_optionScanUser
        Task15.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task15.optionScanHL = m_optionScanHL
        Task15.UserDictPath = m_optionUserDictPath
        success = Task15.Initialize_UserDict
        ' m_UserDictError records only that some load failed, not which worker or how many.
        ' success is overwritten by every block, so this method keeps no per-worker result.
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task15.UserDictErrMsg
        End If

        Task15.optionTimeOut = m_optionTimeOut

        Task16.optionScanOAC = m_optionScanOAC
        Task16.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task16.optionScanCasino = m_optionScanCasino
        Task16.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task16.optionScanUserDict = m_optionScanUser
        Task16.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task16.optionScanHL = m_optionScanHL
        Task16.UserDictPath = m_optionUserDictPath
        success = Task16.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task16.UserDictErrMsg
        End If

        Task16.optionTimeOut = m_optionTimeOut

        Task17.optionScanOAC = m_optionScanOAC
        Task17.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task17.optionScanCasino = m_optionScanCasino
        Task17.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task17.optionScanUserDict = m_optionScanUser
        Task17.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task17.optionScanHL = m_optionScanHL
        Task17.UserDictPath = m_optionUserDictPath
        success = Task17.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task17.UserDictErrMsg
        End If

        Task17.optionTimeOut = m_optionTimeOut

        Task18.optionScanOAC = m_optionScanOAC
        Task18.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task18.optionScanCasino = m_optionScanCasino
        Task18.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task18.optionScanUserDict = m_optionScanUser
        Task18.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task18.optionScanHL = m_optionScanHL
        Task18.UserDictPath = m_optionUserDictPath
        success = Task18.Initialize_UserDict
        ' If only Task18 fails, the flag becomes True here and m_UserDictErrMsg holds Task18's
        ' text when the method returns, because no later block writes it.
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task18.UserDictErrMsg
        End If

        Task18.optionTimeOut = m_optionTimeOut

        Task19.optionScanOAC = m_optionScanOAC
        Task19.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task19.optionScanCasino = m_optionScanCasino
        Task19.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task19.optionScanUserDict = m_optionScanUser
        Task19.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task19.optionScanHL = m_optionScanHL
        Task19.UserDictPath = m_optionUserDictPath
        success = Task19.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task19.UserDictErrMsg
        End If

        Task19.optionTimeOut = m_optionTimeOut

        Task20.optionScanOAC = m_optionScanOAC
        Task20.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task20.optionScanCasino = m_optionScanCasino
        Task20.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task20.optionScanUserDict = m_optionScanUser
        Task20.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task20.optionScanHL = m_optionScanHL
        Task20.UserDictPath = m_optionUserDictPath
        success = Task20.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task20.UserDictErrMsg
        End If

        Task20.optionTimeOut = m_optionTimeOut

        Task21.optionScanOAC = m_optionScanOAC
        Task21.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task21.optionScanCasino = m_optionScanCasino
        Task21.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task21.optionScanUserDict = m_optionScanUser
        Task21.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task21.optionScanHL = m_optionScanHL
        Task21.UserDictPath = m_optionUserDictPath
        success = Task21.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task21.UserDictErrMsg
        End If

        Task21.optionTimeOut = m_optionTimeOut

        Task22.optionScanOAC = m_optionScanOAC
        Task22.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task22.optionScanCasino = m_optionScanCasino
        Task22.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task22.optionScanUserDict = m_optionScanUser
        Task22.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task22.optionScanHL = m_optionScanHL
        Task22.UserDictPath = m_optionUserDictPath
        success = Task22.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task22.UserDictErrMsg
        End If

        Task22.optionTimeOut = m_optionTimeOut

        Task23.optionScanOAC = m_optionScanOAC
        Task23.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task23.optionScanCasino = m_optionScanCasino
        Task23.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task23.optionScanUserDict = m_optionScanUser
        Task23.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task23.optionScanHL = m_optionScanHL
        Task23.UserDictPath = m_optionUserDictPath
        success = Task23.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task23.UserDictErrMsg
        End If
        Task23.optionTimeOut = m_optionTimeOut

        Task24.optionScanOAC = m_optionScanOAC
        Task24.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task24.optionScanCasino = m_optionScanCasino
        Task24.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task24.optionScanUserDict = m_optionScanUser
        Task24.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task24.optionScanHL = m_optionScanHL
        Task24.UserDictPath = m_optionUserDictPath
        success = Task24.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task24.UserDictErrMsg
        End If
        Task24.optionTimeOut = m_optionTimeOut

        Task25.optionScanOAC = m_optionScanOAC
        Task25.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task25.optionScanCasino = m_optionScanCasino
        Task25.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task25.optionScanUserDict = m_optionScanUser
        Task25.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task25.optionScanHL = m_optionScanHL
        Task25.UserDictPath = m_optionUserDictPath
        success = Task25.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task25.UserDictErrMsg
        End If
        ' The timeout is the only value set after the load. It is therefore the only option a
        ' worker can still hold from an earlier call while Initialize_UserDict runs, since the
        ' switches and path are already current.
        Task25.optionTimeOut = m_optionTimeOut

        Task26.optionScanOAC = m_optionScanOAC
        Task26.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task26.optionScanCasino = m_optionScanCasino
        Task26.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task26.optionScanUserDict = m_optionScanUser
        Task26.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task26.optionScanHL = m_optionScanHL
        Task26.UserDictPath = m_optionUserDictPath
        success = Task26.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task26.UserDictErrMsg
        End If

        Task26.optionTimeOut = m_optionTimeOut

        Task27.optionScanOAC = m_optionScanOAC
        Task27.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task27.optionScanCasino = m_optionScanCasino
        Task27.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task27.optionScanUserDict = m_optionScanUser
        Task27.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task27.optionScanHL = m_optionScanHL
        Task27.UserDictPath = m_optionUserDictPath
        success = Task27.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task27.UserDictErrMsg
        End If

        Task27.optionTimeOut = m_optionTimeOut

        Task28.optionScanOAC = m_optionScanOAC
        Task28.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task28.optionScanCasino = m_optionScanCasino
        Task28.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task28.optionScanUserDict = m_optionScanUser
        Task28.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task28.optionScanHL = m_optionScanHL
        Task28.UserDictPath = m_optionUserDictPath
        success = Task28.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task28.UserDictErrMsg
        End If

        Task28.optionTimeOut = m_optionTimeOut

        Task29.optionScanOAC = m_optionScanOAC
        Task29.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task29.optionScanCasino = m_optionScanCasino
        Task29.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task29.optionScanUserDict = m_optionScanUser
        Task29.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task29.optionScanHL = m_optionScanHL
        Task29.UserDictPath = m_optionUserDictPath
        success = Task29.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task29.UserDictErrMsg
        End If

        Task29.optionTimeOut = m_optionTimeOut

        Task30.optionScanOAC = m_optionScanOAC
        Task30.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task30.optionScanCasino = m_optionScanCasino
        Task30.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task30.optionScanUserDict = m_optionScanUser
        Task30.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task30.optionScanHL = m_optionScanHL
        Task30.UserDictPath = m_optionUserDictPath
        success = Task30.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task30.UserDictErrMsg
        End If

        Task30.optionTimeOut = m_optionTimeOut

        Task31.optionScanOAC = m_optionScanOAC
        Task31.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task31.optionScanCasino = m_optionScanCasino
        Task31.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task31.optionScanUserDict = m_optionScanUser
        Task31.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task31.optionScanHL = m_optionScanHL
        Task31.UserDictPath = m_optionUserDictPath
        success = Task31.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task31.UserDictErrMsg
        End If

        Task31.optionTimeOut = m_optionTimeOut

        Task32.optionScanOAC = m_optionScanOAC
        Task32.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task32.optionScanCasino = m_optionScanCasino
        Task32.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task32.optionScanUserDict = m_optionScanUser
        Task32.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task32.optionScanHL = m_optionScanHL
        Task32.UserDictPath = m_optionUserDictPath
        success = Task32.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task32.UserDictErrMsg
        End If

        Task32.optionTimeOut = m_optionTimeOut

        Task33.optionScanOAC = m_optionScanOAC
        Task33.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task33.optionScanCasino = m_optionScanCasino
        Task33.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task33.optionScanUserDict = m_optionScanUser
        Task33.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task33.optionScanHL = m_optionScanHL
        Task33.UserDictPath = m_optionUserDictPath
        success = Task33.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task33.UserDictErrMsg
        End If
        ' The blank lines before the timeout vary from block to block and carry no meaning. The
        ' steps and their order are the same in every block.
        Task33.optionTimeOut = m_optionTimeOut

        Task34.optionScanOAC = m_optionScanOAC
        Task34.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task34.optionScanCasino = m_optionScanCasino
        Task34.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task34.optionScanUserDict = m_optionScanUser
        Task34.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task34.optionScanHL = m_optionScanHL
        Task34.UserDictPath = m_optionUserDictPath
        success = Task34.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task34.UserDictErrMsg
        End If
        Task34.optionTimeOut = m_optionTimeOut

        Task35.optionScanOAC = m_optionScanOAC
        Task35.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task35.optionScanCasino = m_optionScanCasino
        Task35.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task35.optionScanUserDict = m_optionScanUser
        Task35.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task35.optionScanHL = m_optionScanHL
        Task35.UserDictPath = m_optionUserDictPath
        success = Task35.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task35.UserDictErrMsg
        End If
        Task35.optionTimeOut = m_optionTimeOut

        Task36.optionScanOAC = m_optionScanOAC
        Task36.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task36.optionScanCasino = m_optionScanCasino
        Task36.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task36.optionScanUserDict = m_optionScanUser
        Task36.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task36.optionScanHL = m_optionScanHL
        Task36.UserDictPath = m_optionUserDictPath
        success = Task36.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task36.UserDictErrMsg
        End If

        Task36.optionTimeOut = m_optionTimeOut

        Task37.optionScanOAC = m_optionScanOAC
        Task37.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task37.optionScanCasino = m_optionScanCasino
        Task37.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task37.optionScanUserDict = m_optionScanUser
        Task37.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task37.optionScanHL = m_optionScanHL
        Task37.UserDictPath = m_optionUserDictPath
        success = Task37.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task37.UserDictErrMsg
        End If

        Task37.optionTimeOut = m_optionTimeOut

        Task38.optionScanOAC = m_optionScanOAC
        Task38.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task38.optionScanCasino = m_optionScanCasino
        Task38.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task38.optionScanUserDict = m_optionScanUser
        Task38.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task38.optionScanHL = m_optionScanHL
        Task38.UserDictPath = m_optionUserDictPath
        success = Task38.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task38.UserDictErrMsg
        End If

        Task38.optionTimeOut = m_optionTimeOut

        Task39.optionScanOAC = m_optionScanOAC
        Task39.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task39.optionScanCasino = m_optionScanCasino
        Task39.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task39.optionScanUserDict = m_optionScanUser
        Task39.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task39.optionScanHL = m_optionScanHL
        Task39.UserDictPath = m_optionUserDictPath
        success = Task39.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task39.UserDictErrMsg
        End If

        Task39.optionTimeOut = m_optionTimeOut

        ' Before this block runs, Task1 to Task39 have loaded. If all of them returned True,
        ' m_UserDictError is still False and m_UserDictErrMsg still holds whatever it held when
        ' Initialize was called.
        Task40.optionScanOAC = m_optionScanOAC
        Task40.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task40.optionScanCasino = m_optionScanCasino
        Task40.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task40.optionScanUserDict = m_optionScanUser
        Task40.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task40.optionScanHL = m_optionScanHL
        Task40.UserDictPath = m_optionUserDictPath
        success = Task40.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task40.UserDictErrMsg
        End If

        Task40.optionTimeOut = m_optionTimeOut

        Task41.optionScanOAC = m_optionScanOAC
        Task41.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task41.optionScanCasino = m_optionScanCasino
        Task41.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task41.optionScanUserDict = m_optionScanUser
        Task41.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task41.optionScanHL = m_optionScanHL
        Task41.UserDictPath = m_optionUserDictPath
        success = Task41.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task41.UserDictErrMsg
        End If

        Task41.optionTimeOut = m_optionTimeOut

        Task42.optionScanOAC = m_optionScanOAC
        Task42.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task42.optionScanCasino = m_optionScanCasino
        Task42.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task42.optionScanUserDict = m_optionScanUser
        Task42.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task42.optionScanHL = m_optionScanHL
        Task42.UserDictPath = m_optionUserDictPath
        success = Task42.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task42.UserDictErrMsg
        End If
        Task42.optionTimeOut = m_optionTimeOut

        Task43.optionScanOAC = m_optionScanOAC
        Task43.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task43.optionScanCasino = m_optionScanCasino
        Task43.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task43.optionScanUserDict = m_optionScanUser
        Task43.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task43.optionScanHL = m_optionScanHL
        Task43.UserDictPath = m_optionUserDictPath
        success = Task43.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task43.UserDictErrMsg
        End If
        Task43.optionTimeOut = m_optionTimeOut

        Task44.optionScanOAC = m_optionScanOAC
        Task44.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task44.optionScanCasino = m_optionScanCasino
        Task44.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task44.optionScanUserDict = m_optionScanUser
        Task44.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task44.optionScanHL = m_optionScanHL
        Task44.UserDictPath = m_optionUserDictPath
        success = Task44.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task44.UserDictErrMsg
        End If

        Task44.optionTimeOut = m_optionTimeOut

        Task45.optionScanOAC = m_optionScanOAC
        Task45.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task45.optionScanCasino = m_optionScanCasino
        Task45.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task45.optionScanUserDict = m_optionScanUser
        Task45.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task45.optionScanHL = m_optionScanHL
        Task45.UserDictPath = m_optionUserDictPath
        success = Task45.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task45.UserDictErrMsg
        End If

        Task45.optionTimeOut = m_optionTimeOut

        Task46.optionScanOAC = m_optionScanOAC
        Task46.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task46.optionScanCasino = m_optionScanCasino
        Task46.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task46.optionScanUserDict = m_optionScanUser
        Task46.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task46.optionScanHL = m_optionScanHL
        Task46.UserDictPath = m_optionUserDictPath
        success = Task46.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task46.UserDictErrMsg
        End If

        Task46.optionTimeOut = m_optionTimeOut

        Task47.optionScanOAC = m_optionScanOAC
        Task47.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task47.optionScanCasino = m_optionScanCasino
        Task47.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task47.optionScanUserDict = m_optionScanUser
        Task47.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task47.optionScanHL = m_optionScanHL
        Task47.UserDictPath = m_optionUserDictPath
        success = Task47.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task47.UserDictErrMsg
        End If

        Task47.optionTimeOut = m_optionTimeOut

        Task48.optionScanOAC = m_optionScanOAC
        Task48.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task48.optionScanCasino = m_optionScanCasino
        Task48.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task48.optionScanUserDict = m_optionScanUser
        Task48.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task48.optionScanHL = m_optionScanHL
        Task48.UserDictPath = m_optionUserDictPath
        success = Task48.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task48.UserDictErrMsg
        End If

        Task48.optionTimeOut = m_optionTimeOut

        Task49.optionScanOAC = m_optionScanOAC
        Task49.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task49.optionScanCasino = m_optionScanCasino
        Task49.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task49.optionScanUserDict = m_optionScanUser
        Task49.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task49.optionScanHL = m_optionScanHL
        Task49.UserDictPath = m_optionUserDictPath
        success = Task49.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task49.UserDictErrMsg
        End If

        Task49.optionTimeOut = m_optionTimeOut

        ' This is the last worker block. Nothing here loops over the workers, so a further worker
        ' would need its own block with the same steps.
        Task50.optionScanOAC = m_optionScanOAC
        Task50.optionScanBrokenLinks = m_optionScanBrokenLinks
        Task50.optionScanCasino = m_optionScanCasino
        Task50.optionScanHiddenLinks = m_optionScanHiddenLinks
        Task50.optionScanUserDict = m_optionScanUser
        Task50.optionScanHTMLDoctor = m_optionScanHTMLDoctor
        Task50.optionScanHL = m_optionScanHL
        Task50.UserDictPath = m_optionUserDictPath
        ' Task50's load is the last call that can set the error flag or replace the message. Once
        ' it returns, both hold their final values for this scan.
        success = Task50.Initialize_UserDict
        If success = False Then
            m_UserDictError = True
        End If

        If success = False Then
            m_UserDictErrMsg = Task50.UserDictErrMsg
        End If

        ' After this assignment every worker holds this scan's switches, path and timeout, and the
        ' method returns. The only record of the fifty load results is m_UserDictError,
        ' m_UserDictErrMsg and whatever the workers themselves kept.
        Task50.optionTimeOut = m_optionTimeOut

    End Sub


End Class
