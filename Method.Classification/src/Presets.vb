' Builds the default classification tree: a root folder filled with nested folders, each holding
' labelled items whose pattern strings are regular expressions ending in a group of file
' extensions. CreateAll is the entry point. It records the preset version on the settings, empties
' the given root, and calls every category builder except CreateEmail_EmlSender. It then nests
' their results into six top-level branches and returns that same root. Each builder creates and
' returns a new Folder and shares no state with the others, so one branch can be rebuilt alone.
' CreateEmail_EmlSender is different: it appends a content-reading rule to an existing root
' without clearing it.
Imports FW

''' <summary>
''' All working members are Shared. The instance constructor holds no state, so creating an instance
''' adds nothing the shared builders don't already give.
''' </summary>
Friend Class Presets

#Region " Private Properties "

	''' <summary>
	''' CreateAll writes this value into settings.LastUpdatedFromPresetsDefaultVersion on every
	''' call, so changing it changes what each later rebuild records.
	''' </summary>
	Friend Const PRESETS_DEFAULT_VERSION As Integer = 1

#End Region

#Region " Public Constructors "

	Public Sub New()
	End Sub

#End Region

#Region " Main "

	''' <summary>
	''' Rebuilds the whole default tree inside root and returns that same object. root is ByRef but
	''' never reassigned, so the caller's variable keeps pointing at the original folder. Existing
	''' children of root are discarded, so calling it twice gives the same shape, not a doubled one.
	''' </summary>
	Friend Shared Function CreateAll(settings As Settings, ByRef root As Folder) As Folder

		' This happens before root is touched. If a builder below throws, settings already carry
		' the new version while root may be left emptied.
		settings.LastUpdatedFromPresetsDefaultVersion = PRESETS_DEFAULT_VERSION

		' Both collections are cleared so the rebuild replaces rather than merges. Without this, a
		' second call would leave the old branches beside the new ones.
		root.Folders.Clear()
		root.Items.Clear()

		' The Archives branch is the folder CreateArchives returns, with its own items, plus Disc
		' Images nested one level under it.
		Dim archivesFolder As Folder = CreateArchives()
		archivesFolder.Folders.AddRange({
		   CreateArchives_DiscImages()
		})
		' The documents branch's top folder is the one CreateDocuments_Common returns, named
		' Common. At root level, this branch therefore shows under that name, with the plain-text
		' item beside its four subfolders.
		Dim documentsFolder As Folder = CreateDocuments_Common()
		documentsFolder.Folders.AddRange({
		   CreateDocuments_Books(),
		   CreateDocuments_Database(),
		   CreateDocuments_PageLayouts(),
		   CreateDocuments_Spreadsheets()
		})
		' Media and Graphics are bare containers with no items of their own; only their subfolders
		' carry patterns.
		Dim mediaFolder As New Folder("Media")
		Dim graphicFolder As New Folder("Graphics")
		Dim imagesFolder As New Folder("Images")
		graphicFolder.Folders.AddRange({
		   CreateMedia_Graphics_3D(),
		   CreateMedia_Graphics_Images_Bitmap(),
		   CreateMedia_Graphics_Images_DigitalCameraRaw(),
		   CreateMedia_Graphics_Images_Vector()
		})
		mediaFolder.Folders.AddRange({
		   CreateMedia_Audio(),
		   graphicFolder,
		   CreateMedia_Fonts(),
		   CreateMedia_Video()
		})
		Dim programFolder As New Folder("Programs")
		programFolder.Folders.AddRange({
		   CreateProgram_Executables(),
		   CreateProgram_System(),
		   CreateProgram_Configuration(),
		   CreateProgram_SourceCode(),
		   CreateProgram_Scripts(),
		   CreateProgram_Virtualisation()
		})
		Dim gameFolder As New Folder("Game")
		gameFolder.Folders.AddRange({
		   CreateGame_Emulation(),
		   CreateGame_Saves()
		})

		Dim otherFolder As New Folder("Other")
		otherFolder.Folders.AddRange({
		   CreateOther_Internet(),
		   CreateOther_Email(),
		   CreateOther_Ransomware()
		})
		' root gets its children only here, after every subtree is complete. The builders never
		' touch root themselves.
		root.Folders.AddRange({
		   archivesFolder,
		   documentsFolder,
		   mediaFolder,
		   programFolder,
		   gameFolder,
		   otherFolder
		})

		' This is the same instance that was passed in, now refilled, so callers may use either
		' the argument or the return value.
		Return root

	End Function

#End Region

#Region " Documents "

	''' <summary>
	''' Holds a single .txt item. CreateAll uses this folder as the parent of the other document
	''' folders rather than as a leaf.
	''' </summary>
	Friend Shared Function CreateDocuments_Common() As Folder

		Dim folder As New Folder("Common")
		folder.Items.Add(New Item("Common", "\.(txt)$"))

		Return folder

	End Function

	''' <summary>
	''' Each Item pairs a label with a pattern: a literal dot, one alternative from the group, then
	''' end of string. So 'novel.epub' fits Generic, while 'novel.epub.tmp' fits nothing here,
	''' because $ must follow the extension directly.
	''' </summary>
	Friend Shared Function CreateDocuments_Books() As Folder

		Dim folder As New Folder("Books")
		folder.Items.AddRange({
		   New Item("Generic", "\.(epub|mobi|opf|pdg|orb|original_epub|original_mobi|mpub|meb)$"),
		   New Item("Adobe", "\.(pdf)$"),
		   New Item("Amazon", "\.(azw3|aze|mbp1|azw4|apnx|tpz|azw1|pobi|lpr|phl|kf8|azn)$"),
		   New Item("Apple", "\.(ibooks|ibook|iba)$"),
		   New Item("Comic", "\.(cbr|cbt|cbz|cbcx|cl2arc|cl2doc|cb7|mga|cbds|cba|cbmv)$"),
		   New Item("Microsoft", "\.(lit|ebo)$"),
		   New Item("Sony", "\.(cbc)$"),
		   New Item("Other", "\.(wolf|fb2|edt|snb|nat|tr|tr3|txtz|ebk|vbk|gpf|imp|zno|bek|ceb|mart|prc|fub|bfl|htxt|ebk2|tcr|eba|lbxoeb|ubk|lrx|oeb|sbrz|cebx|pmlz|dbk|vellum|stk|dnl|xmdf|webz|sgf|bpnueb|tpnueb|aeh|bkk|htz4|ybk|lbxcol|xeb|qmk|txtc|ava|txt7|txtr|kml|zna|lrs|lrt|ebx|hsb|tr2|gpx|wmga|brn|ybhtm|ybtxt|ybrar|ybrtf|prc|chmprf)$")
		})

		Return folder

	End Function

	''' <summary>
	''' qxd and qxp share one item, so either extension leads to the same label.
	''' </summary>
	Friend Shared Function CreateDocuments_PageLayouts() As Folder

		Dim folder As New Folder("Page Layouts")
		folder.Items.AddRange({
		   New Item("Adobe InDesign", "\.(indd)$"),
		   New Item("Picture", "\.(pct)$"),
		   New Item("QuarkXPress", "\.(qxd|qxp)$"),
		   New Item("Open Office XML Relationships", "\.(rels)$")
		})

		Return folder

	End Function

	''' <summary>
	''' Backslashes escape punctuation inside alternatives. numbers\-tef accepts the literal
	''' extension numbers-tef, and wq\! and wk\! accept a trailing exclamation mark. wks is listed
	''' in three items of this folder, so the folder alone does not make its labels exclusive.
	''' </summary>
	Friend Shared Function CreateDocuments_Spreadsheets() As Folder

		Dim folder As New Folder("Spreadsheets")
		folder.Items.AddRange({
		   New Item("Generic", "\.(mpj|et|jnb|dif|mtp|ksp|mws|qvo|spw|nam|sta|uos|vts|wkz|tii|rs1|mtx|ssf|imp|atf|gsw|bwb|xs4|ens|lcw|wzk|xs5|otw|ess|smx|dwk|pt|xmap|wkb|spr|vcx|xqt|ast|siag|faff|mar|valu)$"),
		   New Item("Apple", "\.(numbers|numbers\-tef|nmbtemplate)$"),
		   New Item("Claris", "\.(cwk|cwss|swss)$"),
		   New Item("Corel", "\.(wb1|wb2|wb3|qpw|wq1|wq2|wkq|wq\!|wb0|pln|wq0)$"),
		   New Item("Lotus", "\.(123|wk1|wk3|wk4|wr1|wk\!|wr\!|wrk|fm3|wks|wki|wk2|jzz|wku|wke|fm1|wg1|wk5|wg2)$"),
		   New Item("Microsoft", "\.(xlsb|xlr|xls|xlsx|_xls|xlsm|xltx|wks|slk|xlt|pxl|xltm|xl|ks|xmlx|silk|sky|xls_|dex|xlmx|xcel|sylk|xls3|sxls|xls4|xls5|xls8|xlxml|xlshtml|sxlsx|xlw_|xslb|syk|wss|pxd|sls4|sls5|xlw5|awss|xlw3|sls3|xlw4|sls8)$"),
		   New Item("OpenDocument", "\.(ods|fods)$"),
		   New Item("OpenOffice", "\.(sxc|ots|sdc|stc)$"),
		   New Item("PlanMaker", "\.(pmd|pmv)$"),
		   New Item("QuickBooks", "\.(iif)$"),
		   New Item("TurboCalc", "\.(tcd)$"),
		   New Item("Other", "\.(wks|ett|lgx)$")
		})

		Return folder

	End Function

	''' <summary>
	''' db2 sits under dBase while db2p sits under Generic. Because $ follows the group, 'x.db2p'
	''' cannot satisfy the dBase pattern. Hyphenated journal extensions such as db\-journal are
	''' escaped the same way as in the spreadsheet patterns.
	''' </summary>
	Friend Shared Function CreateDocuments_Database() As Folder

		Dim folder As New Folder("Database")
		folder.Items.AddRange({
		   New Item("Generic", "\.(db|dbf|fdb|gdb|idx|db3|nwdb|tdb|pdm|cdb|rpd|adb|isi|nx1|bqy|ib|mtw|ffs_db|sq3|psafe3|kdb|vdb3|ipdb|adt|ns2|kdh|mcdb|hnd|bes|dbf|nsg|osi|dbx|4db|4dc|qmf|w5s|muc|tbm|ndk|dcm|bdb|g3d|sg3|emd|qpr|cidb|ns4|btree|kpdx|swdb|ns3|dbo|p96|sidx|pmg|edb|p97|awdb|db2p|hkdb|bag)$"),
		   New Item("dBase", "\.(db2|db4|str|crp|qbe)$"),
		   New Item("FileMaker", "\.(fp|fp3|fp4|fp5|fp7|fmp12|fm|fm3|fm5|fmpsl|ae1|fmp|ddr|aet|fmk4)$"),
		   New Item("Microsoft", "\.(accdb|accdr|accdt|accdc|mdb|wdb|edb|mde|wbd|mdt|iqy|vdb|mav|jet|vsr|dnc|accft|dbc|mxf|indx|dcx|dct|accdu|rqy|ind|oedb|mdn|olk14dbheader|edb)$"),
		   New Item("OpenOffice", "\.(sdb|odb|rdb)$"),
		   New Item("SQL", "\.(db\-journal|sql|sqlite|sqlite3|sqlitedb|sdf|myd|dbs|s3db|ibd|sl2|sl3|ibz|qbquery|isam|syncdb\-journal|changedb\-journal|synciddb\-journal|s2db|changedb|dbs|sqlite2)$"),
		   New Item("Text", "\.(tsv|csv|csvx|xml|ecsv|skv)$")
		})

		Return folder

	End Function

#End Region

#Region " Media "

	''' <summary>
	''' Items are labelled by source, format family or use. Some extensions appear in more than one
	''' folder, such as mp2 here and in Video, so the tree alone does not decide which label
	''' applies.
	''' </summary>
	Friend Shared Function CreateMedia_Audio() As Folder

		Dim folder As New Folder("Audio")
		folder.Items.AddRange({
		   New Item("4D Systems", "\.(ad4)$"),
		   New Item("ACM", "\.(acm)$"),
		   New Item("Amiga", "\.(fc4|svx|8svx)$"),
		   New Item("Apple", "\.(m4r|m4p|ima4|alac)$"),
		   New Item("Audible", "\.(aa|aax)$"),
		   New Item("Audio Interchange Format", "\.(aiff|aif)$"),
		   New Item("Band-in-a-Box", "\.(mgu|sgu)$"),
		   New Item("BMW iDrive", "\.(br4|br5)$"),
		   New Item("Creative", "\.(cmf|nvf)$"),
		   New Item("Dolby", "\.(ac3|eac3|ec3|dtshd|thd)$"),
		   New Item("Matroska", "\.(mka)$"),
		   New Item("MIDI", "\.(xmi|mid|midi|smf|kar|miz|mct)$"),
		   New Item("MPEG", "\.(mp3|mpa|mpga|mp2|m4b|mp4a)$"),
		   New Item("Microsoft", "\.(pno|wma)$"),
		   New Item("NICE Media Player", "\.(nmf|aud)$"),
		   New Item("Nokia", "\.(nokia)$"),
		   New Item("Nullsoft Streaming Audio", "\.(nsa)$"),
		   New Item("Ogg Vorbis", "\.(ogg)$"),
		   New Item("Panasonic", "\.(pvc|vm1)$"),
		   New Item("Real Audio", "\.(ra|rma|rms|ram)$"),
		   New Item("Samsung", "\.(vy3|vy4|vy5)$"),
		   New Item("Sony", "\.(dvf|hma|oma|seq|vag|xa|atp|msv)$"),
		   New Item("Yamaha", "\.(w02|vce|tvn|w01|w02|w03|a3s)$"),
		   New Item("Lossless", "\.(ape|flac|fla|pcm|wave|wav|adts)$"),
		   New Item("Playlist", "\.(xspf|wpl)$"),
		   New Item("Karaoke", "\.(kma|muk|xkr)$"),
		   New Item("Voice", "\.(dss|ds2|opus|spx)$"),
		   New Item("Tracker Modules", "\.(far|puma|plm|tks|sonic|dtm|uni|hsc|dsf|sts|rtm|nwc|xmz|sps|mogg|fsb)$"),
		   New Item("Devices", "\.(bvf|kmp|vif)$"),
		   New Item("Other", "\.(2ch|au|mf3|amr|mv3|sdx|smp|vig|isb|dcm|psi|shn|snd|nxt|cda|mkf|mkw|aac|aaf|sbm|mx4|npr|vgz|rec|sfz|sfd|alb|zvr|zab|abm|3ga|nist|sng|avr|mpc|vdj|vkdj|wv|cdfs|arf|wrf)$")
		})

		Return folder

	End Function

	''' <summary>
	''' Numeric entries such as 091 and 96 are plain text alternatives, not numbers. The parentheses
	''' in the '(La)TeX' label belong to the label only and never enter a pattern.
	''' </summary>
	Friend Shared Function CreateMedia_Fonts() As Folder

		Dim folder As New Folder("Fonts")
		folder.Items.AddRange({
		   New Item("Generic", "\.(compositefont|glyphs|ntf|bmf|gxf|pfm|fd|fon|fnt|fonts|f06|f08|f10|f12|f14|f16|fnn)$"),
		   New Item("Adobe", "\.(8m|8u|abf|aspf|acfm|afs|afm|lwfn|ofm|pss|mfd|bepf|12u|15u|t1c|lepf)$"),
		   New Item("Amiga", "\.(type)$"),
		   New Item("Apple", "\.(ffil|bmap|mrf|suit|qfn)$"),
		   New Item("Bitstream", "\.(bez|spd)$"),
		   New Item("ChiWriter", "\.(pft|eft|xft)$"),
		   New Item("Corel", "\.(091|096|91|96|tmf|sfi|wfn|wnf|xfn|prs)$"),
		   New Item("Embroidery", "\.(bfn|vf3)$"),
		   New Item("Ghostscript", "\.(gsf)$"),
		   New Item("Intellifont", "\.(intellifont)$"),
		   New Item("LaserJet", "\.(sfp|usl)$"),
		   New Item("Microsoft", "\.(tte|odttf|euf)$"),
		   New Item("Open/TrueType", "\.(ttf|t2|otf)$"),
		   New Item("PageMaker", "\.(usp)$"),
		   New Item("PostScript", "\.(pfa)$"),
		   New Item("(La)TeX", "\.(pk|etx|pkt)$"),
		   New Item("Unix", "\.(bdf|pcf)$"),
		   New Item("Other", "\.(spritefont|vfont|dus|tpf|zsu|ice|eot|woff2|zfi|tfm|gft|mtf|bx|chr|ff|glif|claf)$")
		})

		Return folder

	End Function

	''' <summary>
	''' Only two items: dwg and dxf names go under CAD, while 3ds and max go under Common.
	''' </summary>
	Friend Shared Function CreateMedia_Graphics_3D() As Folder

		Dim folder As New Folder("3D")
		folder.Items.AddRange({
		   New Item("Common", "\.(3d|3ds|c4d|max|u3d|x_t)$"),
		   New Item("CAD", "\.(dgn|dwfx|dwg|dxf|lcf|skp|stl)$")
		})

		Return folder

	End Function

	''' <summary>
	''' The Device item uses quantifiers. jpg_\d{3}x\d{2} accepts 'img.jpg_640x48' (three digits, x,
	''' two digits), and the next alternative, with \d{3} after the x, covers 'img.jpg_640x480'.
	''' jpg\-large and x\-png escape the hyphen.
	''' </summary>
	Friend Shared Function CreateMedia_Graphics_Images_Bitmap() As Folder

		Dim folder As New Folder("Bitmap")
		folder.Items.AddRange({
		   New Item("Common", "\.(jpg|jpe|jpeg|jpg\-large|jpx|jif|j2k|jpm|jfif|jng|dcm|png|x\-png|jp2|jb2|jtf|gif|tiff|tif|tga|pict|pcx|png8|png24|ebmp|bitmap|xpng|jpg_thumb|hdri)$"),
		   New Item("Uncommon", "\.(bip|pfi|lsm|xcf|gel|tnl|pi2|pamp|sfw|pnm|sva|sep|bil|eve|bm2|cph|mil|g3p|rif|mvm|afi|dpx|hpi|jbg|cel|xpm|ufo|bpg|pxd|pmb|pam|dicom|ct|ig|mcs|wbm|jfx|ulg|ras|alias|snx|apm|mbm|dcx|rs|mrf|wap|btn|mgr|fif|rle|scx|rsr|pwp|cbm|vga|aid|aid|scan|rgb|sev|tg4|pbw|fac|dic|pi|thm|miff|pfn|huge|zbm|bpx|wmp|pjg|apng|ief|acr|huf|jmg|tpic|rdi|jb2|ega|sct|oil|prn|hips|jfi|picnc|pi9|acbm|jpig)$"),
		   New Item("Device", "\.(jpg_\d{3}x\d{2}|jpg_\d{3}x\d{3}|qmg|exr|lfs|nd2|upf|spe|cin|apu|dicm|xbx|nvg|can|tm2|xqf|xqd|nlm|exif|oplc|pop|g1r|lce|sham|ham6)$"),
		   New Item("Apple", "\.(itc2|paint|apalbum|cpbitmap|qtk|pct|mac|pngt|im1|sun|pngt|pict1)$"),
		   New Item("Microsft", "\.(thumb|emf|ico|wdp|bm|xwd|dt2|lgo|xbm|pjpg|ffpx)$"),
		   New Item("Development", "\.(dib|dds|ddb|gtx|tile)$"),
		   New Item("Projects", "\.(pse|bpt|psp|psd|vpe|cpd|psdx|idrc|dng|design|zxp|agif|tc2|jbr|xws|egc)$"),
		   New Item("Other", "\.(ecw|snag|mix|webp|zvi|igo|pspimage|cg4|face|tn|pdn|ppm|tim|hpe|pix|ljpg|pgm|iff|lbm|ilbm|bmz|rgba|ivb|kodak|wvl|hdr|ham|jtif|rpbm)$")
		})

		Return folder

	End Function

	''' <summary>
	''' Here the catch-all Other item comes first, whereas most folders put it last. Item order has
	''' no effect on which names a single pattern accepts.
	''' </summary>
	Friend Shared Function CreateMedia_Graphics_Images_DigitalCameraRaw() As Folder

		Dim folder As New Folder("Digital Camera Raw")
		folder.Items.AddRange({
		   New Item("Other", "\.(raw|wgi|eip|iiq|orf|cib|lfr|mrw|mdc|r3d|dng|czi|ari|mef|mos|exf|ra2|lfp|sd1|st7|sd0|gray|st5|grey|st8|olr|ce2|st4|st6|rwz|cap|ce1|cmt|mfw|gry|bay|stx|ycbra)$"),
		   New Item("Canon", "\.(cr2|crw)$"),
		   New Item("Epson", "\.(erf)$"),
		   New Item("Fuji", "\.(raf)$"),
		   New Item("Hasselblad", "\.(fff|3fr|3pr)$"),
		   New Item("Kodak", "\.(dcr|fpx|pcd|kdc|dc2|kc2|dcs)$"),
		   New Item("Konica", "\.(kqp)$"),
		   New Item("Leica", "\.(rwl)$"),
		   New Item("Nikon", "\.(nef|nop|nrw|ndd|nwb)$"),
		   New Item("Panasonic", "\.(rw2)$"),
		   New Item("Pentax", "\.(pef|ptx)$"),
		   New Item("Samsung", "\.(srw)$"),
		   New Item("Sigma", "\.(x3f)$"),
		   New Item("Sony", "\.(arw|sr2|srf|craw)$")
		})

		Return folder

	End Function

	''' <summary>
	''' Alternatives that look numeric, such as 907, 85v and 10o, are literal strings. pat is listed
	''' under three items here, so a .pat name fits all three patterns.
	''' </summary>
	Friend Shared Function CreateMedia_Graphics_Images_Vector() As Folder

		Dim folder As New Folder("Vector")
		folder.Items.AddRange({
		   New Item("Adobe", "\.(fxg|fh10|ft10|fh11|ft11|fh8|ft8|fh9|ft9|fh3|fh12|fh4|fh5|fh2|fh6|agd1|fh|fhd|idea|ai|ait|csh|psid)$"),
		   New Item("Apple", "\.(ddrw|ddoc|pct)$"),
		   New Item("Canvas", "\.(cv5|cvs|cvx|cnv|cvi)$"),
		   New Item("ConceptDraw", "\.(cdt|cdx|cdsx|cdtx)$"),
		   New Item("Corel", "\.(cdr2|cdr4|cdr5|cdr6|cdx|cor|cdrw|csl|cdr|pat)$"),
		   New Item("Hewlett Packard", "\.(hpgl2|hpgl|hpl|hpp|hppcl|hplj|hpg|hpg|plt|gl2|hp1|plo|pcl)$"),
		   New Item("Microsoft", "\.(cag|design|cil|vss|emz)$"),
		   New Item("Embroidery", "\.(pel|u00|u01|uxy|exy|fxy|gt|gnc|vip|inb|jan|exp|dem|mit|pat|t09|max|phb|eys|pxf|dst|thr|10o|100|ngs|zsk)$"),
		   New Item("Other", "\.(awg|sk2|drw|draw|aff|drawing|artb|ac5|ac6|yal|asy|dg|dxb|dpr|rdl|svgb|sketch|ctn|pat|cpi|cvg|907|cvl|svgz|cgm|pgs|jbs|do|ded|ezdraw|evf|vec|fcd|pd|fs|fmw|spa|ssk|gem|vbr|dvg|gsd|cht|idraw|mvg|igf|s57|sif|tlc|sdw|macdraw|pdx|md|xgz|mgcb|mgs|dsf|dsx|mit|myw|tng|nap|naplps|graffle|gstencil|odg|sda|sxd|ovf|ovt|ovs|oxf|pobj|pws|cdl|svf|sk1|sdr|slddwg|85v|86v|tvg|tdr|v3m|cbd|vml|svg|zbr|eps|ps|svg)$")
		})

		Return folder

	End Function

	''' <summary>
	''' 'clip.rmvb' fits RealMedia even though rm is listed first. After rm matches, $ fails on the
	''' remaining 'vb', so the engine backtracks and takes rmvb.
	''' </summary>
	Friend Shared Function CreateMedia_Video() As Folder

		Dim folder As New Folder("Video")
		folder.Items.AddRange({
		   New Item("Mobile", "\.(3gp|3g2|svi)$"),
		   New Item("Advanced Systems Format", "\.(asf)$"),
		   New Item("Advanced Video Coding, High Definition", "\.(avchd)$"),
		   New Item("AMV", "\.(amv)$"),
		   New Item("Apple", "\.(m4v|mov|qt)$"),
		   New Item("Audio Video Interleave", "\.(avi)$"),
		   New Item("DivX", "\.(divx|xvid)$"),
		   New Item("Flash Video", "\.(flv|f4v|swf)$"),
		   New Item("Matroska", "\.(mkv)$"),
		   New Item("MPEG", "\.(mpg|mp2|mpeg|mpe|mpv)$"),
		   New Item("MPEG-4", "\.(mp4|m4p|m4v)$"),
		   New Item("Nullsoft Streaming Video", "\.(nsv)$"),
		   New Item("Ogg Video", "\.(ogv)$"),
		   New Item("RealMedia", "\.(rm|rmvb)$"),
		   New Item("VOB", "\.(vob)$"),
		   New Item("WebM", "\.(webm)$"),
		   New Item("Windows Media Video", "\.(wmv)$")
		})

		Return folder

	End Function

#End Region

#Region " Archives "

	''' <summary>
	''' Several alternatives are patterns rather than fixed extensions. part\d{5} accepts
	''' 'x.part00001', and lzma\d\d accepts two digits after lzma. Under Zipped, \d{3} accepts any
	''' three-digit suffix such as 'x.001', and z\d\d accepts 'x.z01'. WinAce's c\d\d accepts
	''' 'x.c01'.
	''' </summary>
	Friend Shared Function CreateArchives() As Folder

		Dim folder As New Folder("Archives")
		folder.Items.AddRange({
		   New Item("7-Zip", "\.(7z|7zip)$"),
		   New Item("Apple", "\.(hqx)$"),
		   New Item("Devices", "\.(nbf|tot|dz|pup|bar|sis|sisx|enc4|oap|tsk|pac|nbh|paq|psh|tos|ecs)$"),
		   New Item("Internet", "\.(webarchive)$"),
		   New Item("Other", "\.(arr|ark|tar|ize|uha|lz|lzh|dar|cpgz|arj|ap|psa|maff|uti|yar|zoo|tz|afa|ice|lim|lzo|bma|enlx|lzw|dub|a1|cfz|kar|kge|shr|bel|zap|lharc|wrc|ppk|rpz|lzx|qze|lhz|car|wra|hpk|bee|emk|chz|dd|part\d{5}|taz|hbc|cru|xar|yz1|szdd|lzma\d\d|dco|put)$"),
		   New Item("Packages", "\.(apk|asec|jar|xap|edz|soundpack|xzm|nupkg|vsix|wbpz|msu|zxp|mzz|appxbundle|dtsx|cpk|phar|ear|pkg|wapt|rwp|rpm|deb|ppz|cpk|xcp|aop|enpack|nfp|pup|mmip|spk|pet|obr|hap|nuget|spkg|bsz|carb)$"),
		   New Item("StuffIt", "\.(sit|sitx|zip2)$"),
		   New Item("WinAce", "\.(ace|c\d\d)$"),
		   New Item("WinRAR", "\.(rar|rar5|rev|rzr|rarx|ctit)$"),
		   New Item("Zipped", "\.(zip|zipx|zab|z\d\d|\d{3}|egg|b1|tgz|gz|kz|pzip|saz|sar|piz|zlib|z|zi|zz|alz|pka|zx\d\d|nz|pwzip|pea|bz2|gzip|rz|bh|czip|pae|zl|mzf|bz|dz|wdz|tbz2|zsplit|zpaq|blz|bzp2|uze|tpz|zpi)$")
		})

		Return folder

	End Function

	''' <summary>
	''' The % in the 'Alcohol 120%' label never reaches a pattern. CreateAll nests this folder under
	''' Archives rather than attaching it to root.
	''' </summary>
	Friend Shared Function CreateArchives_DiscImages() As Folder

		Dim folder As New Folder("Disc Images")
		folder.Items.AddRange({
		   New Item("Generic", "\.(iso|cue)$"),
		   New Item("Alcohol 120%", "\.(mdf|mds|mdo)$"),
		   New Item("Amiga", "\.(adf|adz|hdf|dms)$"),
		   New Item("Apple", "\.(sparsimage|sparseimage|hfs|smi|dmg|dmgpart|dimg|miso|hfv|ndif)$"),
		   New Item("Ashampoo", "\.(ashdisc|ashprj)$"),
		   New Item("Blindwrite", "\.(b01|b02|b5i|b5l|b5t|b6i|b6t|bwi|bws|bwu)$"),
		   New Item("BurnAware Free", "\.(bafl)$"),
		   New Item("CDBurnerXP", "\.(axp|dxp)$"),
		   New Item("CDRWin", "\.(xmf)$"),
		   New Item("CloneCD", "\.(ccd|dvd|sub|bvd)$"),
		   New Item("CyberLink", "\.(p2g|rdf)$"),
		   New Item("DiscJuggler", "\.(cdi)$"),
		   New Item("Disk/Track-at-Once", "\.(dao|tao)$"),
		   New Item("DVD Master", "\.(dvdr)$"),
		   New Item("DVDFab miniiso", "\.(miniiso)$"),
		   New Item("EasyBoot", "\.(ezb)$"),
		   New Item("FreeBSD PC-BSD Unix File System", "\.(ufs)$"),
		   New Item("GEAR", "\.(p01|md1|xa)$"),
		   New Item("IsoBuster Managed", "\.(ibq|ibp)$"),
		   New Item("Microsoft", "\.(xiso|xvd|xvc|wim|nb0|tbi)$"),
		   New Item("Nero-Burning ROM", "\.(nrg|nda|nrv|nr3|nhd|nhf)$"),
		   New Item("Nintendo Wii", "\.(ciso|wia|wii|wbi)$"),
		   New Item("PowerISO Direct-Access-Archive", "\.(daa)$"),
		   New Item("PowerQuest Drive Image", "\.(pqi)$"),
		   New Item("Roxio Toast Disc", "\.(disc|toast)$"),
		   New Item("Sega GD-ROM", "\.(gdi)$"),
		   New Item("Sony", "\.(ird|sny)$"),
		   New Item("Toshiba Disc Creator", "\.(tdi)$"),
		   New Item("Ulead Disk Image", "\.(ixa|ixb)$"),
		   New Item("UltraISO", "\.(isz|uibak)$"),
		   New Item("Virtual CD", "\.(fcd|vcd|vc4|vcx)$"),
		   New Item("WinArchiver Compressed ISO", "\.(xdi)$"),
		   New Item("Other", "\.(ego|isofileimage|gedrive|rdi|tc|isoe|nfi|fdk|winclone|c2d|dsk|simg|squashfs|spf|td0|k3b|kkd|mdx|3dk|rmg|qed|gi|udf|ndz|eds|ddi|mbn|ecm|xmd|gdi|tno|mir|pxi|pgd|uif|ibr|lcd|adi|dsk|nib|do|cif|imz|jffs2|ncd|cdm)$")
		})

		Return folder

	End Function

#End Region

#Region " Programs "

	''' <summary>
	''' sisx\.dm escapes its inner dot. For 'app.sisx.dm', the leading \. matches the dot before
	''' sisx, the group takes 'sisx.dm' and $ meets the end. n\-gage escapes a hyphen the same way.
	''' </summary>
	Friend Shared Function CreateProgram_Executables() As Folder

		Dim folder As New Folder("Executables")
		folder.Items.AddRange({
		   New Item("Adobe", "\.(air|a6p)$"),
		   New Item("Atari", "\.(abs|xex|prx|gtp|acc|acx|prg)$"),
		   New Item("Google", "\.(dex|odex|oat|nexe)$"),
		   New Item("Apple", "\.(ppp9|ppz9|dexe|command)$"),
		   New Item("Microsoft", "\.(application|com|appx|msc|wiz|pwz|wince|cmd|cpl|msi|widget|xap|pif|wsh|shs|shb|pe|lnk)$"),
		   New Item("Console", "\.(dol|n\-gage)$"),
		   New Item("Device", "\.(ali|pmb|g3a|cas|jax|sisx\.dm|sis\.dm|8xp|exec)$"),
		   New Item("Other", "\.(exe|3dsx|btm|kmd|nxe|aex|azw2|lit|wwe|osx|axf|fpx|app|elf|gpu|gpe|eham|xip|som|ifs|x86|x64|rpm|mex|mexw32|trs|ns2p|wgt|fmx|agt|exp|pyz|ryb|self)$")
		})

		Return folder

	End Function

	''' <summary>
	''' cpl is listed here and also in the Executables Microsoft item, so a .cpl name fits both
	''' folders.
	''' </summary>
	Friend Shared Function CreateProgram_System() As Folder

		Dim folder As New Folder("System")
		folder.Items.AddRange({
		   New Item("Microsoft", "\.(blf|cpl|dll|drv|evtx|gadget|inf|key|mui|ocx|reg|scr|sfcache|swp|sys|vxd)$"),
		   New Item("Apple", "\.(kext)$"),
		   New Item("Other", "\.(alx|dump)$")
		})

		Return folder

	End Function

	''' <summary>
	''' Because every pattern ends in $, the order of alternatives inside a group does not change
	''' which names are accepted; it only changes which alternative reports the match.
	''' </summary>
	Friend Shared Function CreateProgram_Scripts() As Folder

		Dim folder As New Folder("Scripts")
		folder.Items.AddRange({
		   New Item("Adobe", "\.(jsx|cp|cprr|jsf|actionscript|asc|as|asr|mmjs|jsxinc)$"),
		   New Item("Apple", "\.(adiumscripts|transcriptstyle|osas|sdef|dplt|scptd|scpt|applescript|scriptsuite|scriptterminology)$"),
		   New Item("Microsoft", "\.(pdo|scp|msh1|msh2|msh3|msh4|msh5|ipf|tab|viw|cord|vbs|rc2|rc|wsdl|resjson|psc2|psm1|bat)$"),
		   New Item("Other", "\.(axs|3rf|ats|ags|scro|a8s|apg|astx|qlc|pun|ook|eek|ave|arscript|mcr|ahk|au3|aut|ago|avs|avsi|awk|bps|bdt|bml|bsh|bzs|builder|csh|coffee|pspscript|csi|mscr|daemonscript|dsa|derp|dgscript|ebs|scm|gst|gs|idle|ino|iss|ins|rgs|vbi|ik|lpx|scp|mrc|fdo|nas|nse|nsi|nk|oks|kst|rxs|defi|orc|rvb|wsd|rsl|ss|scar|m|scala|scar|sm)$")
		})

		Return folder

	End Function

	''' <summary>
	''' c\+\+ and c\# escape characters that regular expressions treat specially. Without the
	''' backslashes, '+' would be read as a quantifier rather than the literal plus sign.
	''' </summary>
	Friend Shared Function CreateProgram_SourceCode() As Folder

		Dim folder As New Folder("Source Code")
		folder.Items.AddRange({
		   New Item("Other", "\.(asm|inc|jad|java|js|lib|o|rc|src|vbs|vb|c|cs|csprof|vbproj|ino|arnoldc|asm|ass|asi|hsm|das|gas|b|bas|bsh|bxb|rrc|bb|max|monkey|boo|mfa|cob|adt|mmch|xmap|mcp|cson|cola|beam|elc|cb|ccp|ccbjs|cuh|csh|cu|cxt|cya|di|d|dbpro|dba|dbo|ddp|dpk|idb|dpr|drc|pas|derp|devpak|dev|dcf|f77|f95|qf|ftn|f03|fpp|for|fountain|iml|ipr|rapc|cls|cla|mash|form|lsp|bil|lisp|vbg|vbx|vbp|vc5|vc2|vc15|vc1|vc7|c\#|fs|fsi|vjsproj|vjp|snippet|fsx|fsscript|vbw|dbproj|vdproj|vcproj|vcxproj|vcp|fsproj|xql|cg|cgvp|fxcproj|orl|cgi|perl|pyx|pyo|pyt|epp|pyw|pickle|rpy|rbp|rb|rbw|irbrc|bbf|sm)$"),
		   New Item("Apple", "\.(scpt|xcodeproj|swift|pbxbtree|wod|mm|dsym|playground|xcodeproj|sdef|dplt|scptd|scpt|applescript|scriptsuite)$"),
		   New Item("Borland", "\.(borland|bpr|dpr|bcc|kb|bcp|obr|csm|sym|pdl|ide|rws|tem|cs|dpj|bdsproj|bal|turboc2)$"),
		   New Item("C", "\.(msc|zfs|dfm|bpk|qac|dlg|chh|hh|h__|hpp|hxx|cc|cpp|cxx|gch|rh|c\+\+|c__|sma)$"),
		   New Item("Eclipse", "\.(dadx|factorypath|genmodel|exsd|applet|classpath|history|propertiesjet|jetinc|textile|tracwiki|jardesc|jpage|jsdtscope|javajet|sqljet|xmljet|confluence|buildpath)$")
		})

		Return folder

	End Function

	''' <summary>
	''' xml is also in the Database folder's Text item, so a .xml name fits both places.
	''' </summary>
	Friend Shared Function CreateProgram_Configuration() As Folder

		Dim folder As New Folder("Configuration")
		folder.Items.Add(New Item("Text", "\.(json|ini|cfg|config|xml|yaml)$"))

		Return folder

	End Function

	''' <summary>
	''' Disk images and appliance formats are split into a shared Common item and a VMware-specific
	''' item.
	''' </summary>
	Friend Shared Function CreateProgram_Virtualisation() As Folder

		Dim folder As New Folder("Virtualisation")
		folder.Items.AddRange({
		   New Item("Common", "\.(ova|ovf|pvm|vdi|vhd)$"),
		   New Item("VMware", "\.(vmdk|vmem|vmwarevm|vmx)$")
		})

		Return folder

	End Function

#End Region

#Region " Game "

	''' <summary>
	''' Entries such as 599, 81 and 64b are literal alternatives. x64 appears here and in the
	''' Executables Other item, and adf, adz and hdf also appear under Disc Images' Amiga item.
	''' </summary>
	Friend Shared Function CreateGame_Emulation() As Folder

		Dim folder As New Folder("Emulation")
		folder.Items.AddRange({
		   New Item("Commodore", "\.(x64|t64|c64|64b|poo|reu|d80|crt|d71|d82|d64|kim|d81)$"),
		   New Item("Nintendo", "\.(gb|gba|n64|nds|nes|smc|smd|srm|v64|agb|ggs|rdb|v64|z64|a64|carc|nd5|fam|fds|599|gci|sfc|itv|smv|frz|sgb|smc|fig|vb|vmv|ups)$"),
		   New Item("Sega", "\.(vms|gs1|gs2|gs3|gs4|gs5|gs6|s28|gmv|gsx|zsg|brm|srm|gg|smd|68k|sc|sf7)$"),
		   New Item("Other", "\.(rom|mbz|lnx|gcz|vgs|j64|uss|whd|chd)$"),
		   New Item("Amiga", "\.(dms|pp|adf|adz|dhf|hdf)$"),
		   New Item("Sony", "\.(mcr|psx)$"),
		   New Item("ZX Spectrum", "\.(zx|sit|mgt|scl|dsk|pal|zxt|81|san|z80|zx82|itm|szx|zxs|trd|tap|sem|snx|sna|p)$"),
		   New Item("SNK", "\.()$")
		})

		Return folder

	End Function

	''' <summary>
	''' This folder holds a single item for save and sav extensions.
	''' </summary>
	Friend Shared Function CreateGame_Saves() As Folder

		Dim folder As New Folder("Saves")
		folder.Items.Add(New Item("Common", "\.(save|sav)$"))

		Return folder

	End Function

#End Region

#Region " Other "

	''' <summary>
	''' bc! carries an unescaped exclamation mark, which is already literal in regex syntax, so it
	''' behaves like the escaped wq\! form used for spreadsheets.
	''' </summary>
	Friend Shared Function CreateOther_Internet() As Folder

		Dim folder As New Folder("Internet")
		folder.Items.AddRange({
		   New Item("Browser", "\.(ashx|asp|aspx|css|htm|html|mht|php|xap|xhtml|xsd|xsl|xslt)$"),
		   New Item("Torrent", "\.(bc|bc!|torrent)$"),
		   New Item("Other", "\.(atom|class|gdoc|gsheet|gslides|opml|rss)$"),
		   New Item("Download", "\.(crdownload|dlc|part)$")
		})

		Return folder

	End Function

	''' <summary>
	''' dbx is also listed in the Database Generic item.
	''' </summary>
	Friend Shared Function CreateOther_Email() As Folder

		Dim folder As New Folder("Email")
		folder.Items.Add(New Item("Common", "\.(dbx|eml|ldif|msg|pst|vcf)$"))

		Return folder

	End Function

	''' <summary>
	''' Each alternative must be the whole final extension, so 'file.locky' fits but
	''' 'file.locky.bak' does not.
	''' </summary>
	Friend Shared Function CreateOther_Ransomware() As Folder

		Dim folder As New Folder("Ransomware")
		folder.Items.Add(New Item("Encrypted", "\.(ccc|cerber|crypt|cryptolocker|crytowall|ecc|ezz|locky|micro|zepto)$"))

		Return folder

	End Function

#End Region

#Region " Rules "

	''' <summary>
	''' Appends a folder named $last to root without clearing anything. CreateAll never calls it,
	''' and each call adds another such folder. Only root's Folders collection changes, and the
	''' method returns the new folder, not root.
	''' </summary>
	Friend Shared Function CreateEmail_EmlSender(ByRef root As Folder) As Folder

		Dim folder As New Folder("$last")

		' Unlike the preset items, this one sets ContentReadType to Text and supplies ContentText,
		' a second pattern meant for file contents. In ContentText, (?:^|(?<=\s)) lets a match
		' start only at the beginning or after whitespace, and the negative lookahead rejects one
		' fixed address at that position. Group 1 then captures a word character, more word
		' characters or dots, @, word characters, a dot, and further word characters or dots.
		Dim item As New Item("Eml", "eml") With {
			.ContentReadType = Item.ContentReadTypes.Text,
			.ContentText = "(?:^|(?<=\s))(?!ignorethis@address.com)(\w[\w\.]*@\w+\.[\w\.]+)\b"
		}
		folder.Items.Add(item)

		' This goes after whatever CreateAll placed in root, if CreateAll ran first.
		root.Folders.Add(folder)

		Return folder

	End Function

#End Region

End Class
