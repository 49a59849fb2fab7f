Imports System.IO
Imports System.Xml

Public Class GarvoVia
    ''=====================session start ========================

    ''--------------begin:event-----------------

    Public Shared Event onDownloadingVideoNeedLogin(url As String)

    ''---------------end:event------------------

#Region "=====================public methods bellow======================="
    ''' <summary>get all supported video websites built in.
    ''' It is combine with built-in host list and host list from server side.</summary>
    ''' <returns>list of video websites</returns>
    ''' <remarks></remarks>
    Private _all_supported_websites As String() = Nothing
    ''' <summary>
    ''' Holds the merged list of adult hosts, built by InitSupportVideoList from
    ''' builtInSupportAdultSites plus the list XML's adult entries. AllAdultWebsites returns this
    ''' same array.
    ''' </summary>
    Private _all_adult_websites As String() = Nothing
    ''' <summary>
    ''' These entries always lead AllSupportedWebsites, in this order. Entry 0 is the "# Unknown #"
    ''' slot, which CheckVideoType returns when it finds no match.
    ''' </summary>
    Private _custom_order_websites As String() = {"# Unknown #", "youtube.com", "vimeo.com", "dailymotion.com", "metacafe.com"}
    ''' <summary>
    ''' A new array is built on every read. The custom-order hosts come first, then every other
    ''' merged host in its stored order. The precondition is that _all_supported_websites has been
    ''' filled by the constructor.
    ''' </summary>
    ReadOnly Property AllSupportedWebsites() As String()
        Get
            Dim list() As String = Nothing
            Dim i As Integer = 0
            ' ReDim Preserve grows the array one slot at a time, so after this loop i equals the
            ' number of custom-order entries and points at the next free slot.
            For Each item As String In _custom_order_websites
                ReDim Preserve list(i)
                list(i) = item
                i += 1
            Next

            ' Hosts already placed by the first loop are skipped, and inArray compares without
            ' regard to case. So "youtube.com" appears only once, at index 1, even though the
            ' merged list also holds it.
            For Each item As String In _all_supported_websites
                If inArray(item, _custom_order_websites) = False Then
                    ReDim Preserve list(i)
                    list(i) = item
                    i += 1
                End If
            Next

            ' With the default custom list the result starts "# Unknown #", "youtube.com",
            ' "vimeo.com", "dailymotion.com", "metacafe.com". CheckVideoType's index values are
            ' taken from this order.
            Return list
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared field itself rather than a copy, so a caller that changes an element
    ''' changes the stored list.
    ''' </summary>
    ReadOnly Property AllAdultWebsites() As String()
        Get
            Return _all_adult_websites
        End Get
    End Property

    ''' <summary>
    ''' Does a linear search that lowercases both sides. For example, "YouTube.com" is found in a
    ''' list that holds "youtube.com". It returns False for an empty array.
    ''' </summary>
    Private Function inArray(find As String, Array() As String)
        For Each item As String In Array
            If item.ToLower = find.ToLower Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>if this setting is true, all thumbnail image will be return even though we dont successed fetch image.</summary>
    ''' <remarks></remarks>
    Public Shared Property ShowImage As Boolean = True

    ''' <summary>
    ''' A shared proxy setting, which starts as Nothing.
    ''' </summary>
    Public Shared Property Proxy As System.Net.WebProxy = Nothing

    ''' <summary>
    ''' A shared browser user-agent string, kept as a class-wide setting that other code can
    ''' replace.
    ''' </summary>
    Public Shared Property UserAgent As String = "Mozilla/5.0 (Windows NT 6.1; rv:32.0) Gecko/20100101 Firefox/32.0"
#End Region

#Region "=============Internal Init Begin==================="


    ''' <summary>
    ''' The base list of supported hosts. InitSupportVideoList passes it to getJoinVideoList as the
    ''' starting array, and ReDim Preserve there rebinds the parameter to a new array, so this
    ''' ReadOnly array is never resized. Its "# Unknown #" entry duplicates the first custom-order
    ''' entry and is dropped in AllSupportedWebsites.
    ''' </summary>
    ReadOnly builtInSupportSites() As String = New String() {"# Unknown #",
                                                             "123video.nl",
                                                             "13gb.com",
                                                             "2video.nl",
                                                             "on.aol.com",
                                                             "abcnews.go.com",
                                                             "abum.com",
                                                             "avhere.com",
                                                             "bangbros.com",
                                                             "blip.tv",
                                                             "bofunk.com",
                                                             "boreme.com",
                                                             "break.com",
                                                             "bullshitworld.com",
                                                             "collegehumor.com",
                                                             "craveonline.com",
                                                             "current.com",
                                                             "dailyhaha.com",
                                                             "dailymotion.com",
                                                             "dai.ly",
                                                             "dotsub.com",
                                                             "drunkcow.com",
                                                             "ebaumsworld.com",
                                                             "ehow.com",
                                                             "empflix.com",
                                                             "extremefunnyhumor.com",
                                                             "flowgo.com",
                                                             "freefunnyvideo.org",
                                                             "funatico.com",
                                                             "funnyearth.com",
                                                             "funnyhub.com",
                                                             "funnyjunk.com",
                                                             "funnyordie.com",
                                                             "funnyplace.org",
                                                             "funnyreign.com",
                                                             "fvrss.com",
                                                             "gaytube.com",
                                                             "glumbert.com",
                                                             "guzer.com",
                                                             "hornoxe.com",
                                                             "howcast.com",
                                                             "jizzhut.com",
                                                             "jokeroo.com",
                                                             "killsometime.com",
                                                             "last.fm",
                                                             "lemonzoo.com",
                                                             "lubetube.com",
                                                             "machovideo.com",
                                                             "photobucket.com",
                                                             "mediabum.com",
                                                             "metacafe.com",
                                                             "mofosex.com",
                                                             "monkeysee.com",
                                                             "movie2k.com",
                                                             "moviesand.com",
                                                             "plentyofvideos.com",
                                                             "porncor.com",
                                                             "pornfish.com",
                                                             "pornotube.com",
                                                             "pornrabbit.com",
                                                             "sextube.com",
                                                             "shufuni.com",
                                                             "spike.com",
                                                             "stupidvideos.com",
                                                             "tagtele.com",
                                                             "teachertube.com",
                                                             "timtube.com",
                                                             "tnaflix.com",
                                                             "tooshocking.com",
                                                             "toppeo.com",
                                                             "tv2.hu",
                                                             "veoh.com",
                                                             "vid2c.com",
                                                             "video.google.com",
                                                             "video.yahoo.com",
                                                             "xtube.com",
                                                             "videos.sapo.pt",
                                                             "videos.tf1.fr",
                                                             "vimby.com",
                                                             "vimeo.com",
                                                             "wat.tv",
                                                             "wideo.fr",
                                                             "xburro.com",
                                                             "xhamster.com",
                                                             "xvideohost.com",
                                                             "xvideos.com",
                                                             "xxxstash.com",
                                                             "yikers.com",
                                                             "youjizz.com",
                                                             "youporn.com",
                                                             "yourporntube.com",
                                                             "youtube.com",
                                                             "koostube.com",
                                                             "extremetube.com",
                                                             "yuvutu.com",
                                                             "clipfish.de",
                                                             "video.voila.fr",
                                                             "bundesliga.de",
                                                             "netzwelt.de",
                                                             "golem.de",
                                                             "allocine.fr",
                                                             "spiegel.de",
                                                             "bild.de",
                                                             "sueddeutsche.de",
                                                             "mademan.com",
                                                             "aniboom.com",
                                                             "metatube.com",
                                                             "xnxx.com",
                                                             "porntube.com",
                                                             "redtube.com",
                                                             "euronews.net",
                                                             "4tube.com",
                                                             "videobash.com",
                                                             "v.ifeng.com",
                                                             "ign.com",
                                                             "downloadepisodes.net",
                                                             "animefreak.tv",
                                                             "videa.hu",
                                                             "video.mediaset.it",
                                                             "lynda.com",
                                                             "youtu.be",
                                                             "drtuber.com",
                                                             "spankwire.com",
                                                             "pornerbros.com",
                                                             "beeg.com",
                                                             "godtube.com",
                                                             "xxxbunker.com",
                                                             "xxxtube.fr",
                                                             "porn.com",
                                                             "sunporno.com",
                                                             "facebook.com",
                                                             "youku.com",
                                                             "narutoget.com",
                                                             "himado.in",
                                                             "vevo.com",
                                                             "webinarwithjohn.com",
                                                             "udemy.com",
                                                             "safaribooksonline.com",
                                                             "pbs.org",
                                                             "english.cntv.cn",
                                                             "travelchannel.com",
                                                             "ndr.de",
                                                             "rutube.ru",
                                                             "c-spanvideo.org",
                                                             "c-span.org",
                                                             "edition.cnn.com",
                                                             "liveleak.com",
                                                             "tinypic.com",
                                                             "vube.com",
                                                             "keek.com",
                                                             "canalplus.fr",
                                                             "anitube.se",
                                                             "rai.tv",
                                                             "docs.google.com",
                                                             "daturaonline.com",
                                                             "tv.nrk.no",
                                                             "up.b9dm.com",
                                                             "video.tt",
                                                             "sweflix.com",
                                                             "guygowan.com",
                                                             "wellnessfamilysummit.com",
                                                             "paleohacks.com",
                                                             "digestionsessions.com",
                                                             "tubechop.com",
                                                             "d1g.com",
                                                             "miomio.tv",
                                                             "nosub.tv",
                                                             "nhk.or.jp"}
    ''' <summary>
    ''' Hosts that are merged into the supported list last, after the XML and FLVCD sets. GetInfo
    ''' has no dedicated case for most of them; they still get a result through the YouTubeDLHelper
    ''' fallback when no direct video URL is found. Duplicates here, such as hosts listed twice, are
    ''' removed by getJoinVideoList's existence check.
    ''' </summary>
    ReadOnly youtubedlSupportSites() As String = New String() {"news.cts.com.tw",
"krasview.ru",
"hearthis.at",
"gamestar.de",
"ft.dk",
"fc2.com",
"comedycentral.com",
"cliphunter.com",
"blip.tv",
"spiegel.de",
"rtl2.de",
"lynda.com",
"lnkgo.alfa.lt",
"dr.dk",
"vlog.xuite.net",
"viddler.com",
"hk.apple.nextmedia.com",
"ivi.ru",
"dctp.tv",
"liveleak.com",
"nbc.com",
"edition.cnn.com",
"audiomack.com",
"atresplayer.com",
"trailers.apple.com",
"www1.wdr.de",
"video.tt",
"videomega.tv",
"ubu.com",
"testtube.com",
"smotri.com",
"pornhub.com",
"npo.nl",
"4tube.com",
"abc7news.com",
"vod.tvp.pl",
"tinypic.com",
"streetvoice.com",
"ndtv.com",
"rte.ie",
"tvthek.orf.at",
"nrk.no",
"netzkino.de",
"techtv.mit.edu",
"karaoketv.co.il",
"imdb.com",
"live.huffingtonpost.com",
"gdcvault.com",
"fernsehkritik.tv",
"8tracks.com",
"discovery.com",
"buzzfeed.com",
"bilibili.tv",
"bilibili.com",
"bet.com",
"techchannel.att.com",
"sexykarma.com",
"gameone.de",
"tv.adobe.com",
"eroprofile.com",
"alphaporno.com",
"xxxymovies.com",
"tnaflix.com",
"slideshare.net",
"pbs.org",
"openfilm.com",
"moevideo.net",
"hitbox.tv",
"hellporno.com",
"echo.msk.ru",
"tvpot.daum.net",
"archive.org",
"xtube.com",
"xhamster.com",
"webofstories.com",
"vimple.ru",
"viki.com",
"vier.be",
"ted.com",
"rtlxl.nl",
"radiobremen.de",
"played.to",
"normalboots.com",
"motorsport.com",
"lrt.lt",
"kontrtube.ru",
"khanacademy.org",
"giga.de",
"dbtv.no",
"play.iprima.cz",
"infoq.com",
"yahoo.com",
"tmz.com",
"tele-task.de",
"sunporno.com",
"sportdeutschland.tv",
"tv.sohu.com",
"screencast-o-matic.com",
"rtp.pt",
"video.internetvideoarchive.net",
"video.aktualne.cz",
"keek.com",
"nfl.com",
"nfb.ca",
"myspass.de",
"movieclips.com",
"mooshare.biz",
"mofosex.com",
"mixcloud.com",
"mitele.es",
"metacafe.com",
"malemotion.com",
"keezmovies.com",
"nicovideo.jp",
"playvid.com",
"play.fm",
"novamov.com",
"nosvideo.com",
"noco.tv",
"screencast.com",
"restudy.dk",
"rai.tv",
"quickvid.org",
"prosieben.de",
"promptfile.com",
"ustream.tv",
"urort.p3.no",
"udemy.com",
"tu.tv",
"tube8.com",
"tlc.com",
"tenplay.com.au",
"tape.ly",
"stream.cz",
"streamcloud.eu",
"spankwire.com",
"soundcloud.com",
"sockshare.com",
"sharesix.com",
"vbox7.com",
"yesjapan.com",
"xvideos.com",
"video.xnxx.com",
"xbef.com",
"vube.com",
"vodlocker.com",
"vevo.com",
"veoh.com",
"video.wired.com",
"bambuser.com",
"on.aol.com",
"allocine.fr",
"aljazeera.com",
"adultswim.com",
"youporn.com",
"extremetube.com",
"everyonesmixtape.com",
"escapistmagazine.com",
"engadget.com",
"ehow.com",
"dailymotion.com",
"c-span.org",
"goldenmoustache.com",
"giantbomb.com",
"facebook.com",
"ebaumsworld.com",
"cnet.com",
"hypem.com",
"hostingbulk.com",
"gorillavid.in",
"video.golem.de",
"gamespot.com",
"franceculture.fr",
"pornotube.com",
"pornhd.com",
"ntv.ru",
"9gag.tv",
"nba.com",
"video.helsinki.fi",
"groupon.com",
"goshgay.com",
"foxgay.com",
"break.com",
"channel9.msdn.com",
"behindkink.com",
"azubu.tv",
"vine.co",
"tvplay.lv",
"tvigle.ru",
"tagesschau.de",
"x-minus.org",
"vgtv.no",
"24video.net",
"myspace.com",
"minhateca.com.br",
"video.foxnews.com",
"cbsnews.com",
"cbs.com",
"bpb.de",
"bild.de",
"beeg.com",
"ardmediathek.de",
"aparat.com",
"add-anime.net",
"academicearth.org",
"gamekings.tv",
"flickr.com",
"eporner.com",
"dropbox.com",
"dotsub.com",
"defense.gouv.fr",
"cracked.com",
"collegehumor.com",
"clipsyndicate.com",
"clipfish.de",
"mpora.de",
"moviezine.se",
"motherless.com",
"mojvideo.com",
"metacritic.com",
"mdr.de",
"m6.fr",
"laola1.tv",
"kickstarter.com",
"jukebox.es",
"jeuxvideo.com",
"jadorecettepub.com",
"instagram.com",
"ign.com",
"howcast.com",
"hotnewhiphop.com",
"hornbunny.com",
"muenchen.tv",
"spiegel.tv",
"space.com",
"slutload.com",
"scivee.tv",
"sbs.com.au",
"rtl-now.rtl.de",
"redtube.com",
"rbmaradio.com",
"nytimes.com",
"newstube.ru",
"newgrounds.com",
"ndr.de",
"myvideo.de",
"muzu.tv",
"musicplayon.com",
"worldstarhiphop.com",
"vimeo.com",
"vidzi.tv",
"videopremium.tv",
"videofy.me",
"videobam.com",
"vice.com",
"vh1.com",
"vesti.ru",
"traileraddict.com",
"thisav.com",
"telebruxelles.be",
"teamcoco.com",
"sztv.hu",
"swrmediathek.de",
"wimp.com",
"trutube.tv",
"izlesene.com",
"heise.de",
"youjizz.com",
"sexu.com",
"funnyordie.com",
"freevideo.cz",
"byutv.org",
"abc.net.au",
"faz.net",
"br.de",
"220.ro",
"tv.dfb.de",
"c.brightcove.com",
"cc.com",
"thedailyshow.cc.com",
"thecolbertreport.cc.com",
"bbc.co.uk",
"washingtonpost.com",
"spike.com",
"rtve.es",
"video.nhl.com",
"globotv.globo.com",
"g1.globo.com",
"blinkx.com",
"anysex.com",
"anitube.se",
"tv.aftonbladet.se",
"wayofthemaster.com",
"wat.tv",
"video.vulture.com",
"vporn.com",
"vid.me",
"videolectures.net",
"utv.unistra.fr",
"turbo.fr",
"videos.toypics.net",
"tou.tv",
"thvideo.tv",
"theonion.com",
"telemb.be",
"techtalks.tv",
"teachingchannel.org",
"southparkstudios.com",
"southpark.cc.com",
"southpark.de",
"soundgasm.net",
"snotr.com",
"videos.sapo.pt",
"rtbf.be",
"roxwel.com",
"reverbnation.com",
"maison.radiofrance.fr",
"pyvideo.org",
"pornoxo.com",
"planetaplay.com",
"patreon.com",
"parliamentlive.tv",
"oktoberfest-tv.de",
"nowness.com",
"musicvault.com",
"morningstar.com",
"ministrygrid.com",
"mgoon.com",
"video.mgoon.com",
"macgamestore.com",
"la7.tv",
"jpopsuki.tv",
"jove.com",
"plus.google.com",
"godtube.com",
"freespeech.org",
"freesound.org",
"franceinter.fr",
"firstpost.com",
"expotv.com",
"ex.fm",
"eitb.tv",
"einthusan.com",
"drtuber.com",
"3sat.de",
"tv.dfb.de",
"deezer.com",
"criterion.com",
"clubic.com",
"chilloutzone.net",
"canalc2.tv",
"syfy.com",
"ruhd.ru",
"phoenix.de",
"hark.com",
"faz.net",
"bloomberg.com",
"pluzz.francetv.fr",
"francetvinfo.fr",
"france2.fr",
"france3.fr",
"france4.fr",
"france5.fr",
"abc7news.com",
"nerdist.com",
"n-tv.de",
"ntv.ru",
"aftenposten.no",
"tweakers.net",
"media.ccc.de",
"camdemy.com",
"history.com",
"mymedia.yam.com",
"cbssports.com",
"video.nationalgeographic.com",
"tv4.se",
"tv4play.se",
"zapiks.com",
"r7.com",
"letv.com",
"puls4.com",
"ok.ru",
"viewster.com",
"ssa.nls.uk",
"kanal5play.se",
"footyroom.com",
"beatport.com",
"douyutv.com",
"ultimedia.com",
"primeshare.tv",
"dhm.de",
"dumpert.nl",
"miomio.tv",
"gamersyde.com",
"pornovoisines.com",
"radiojavan.com",
"spankbang.com",
"cinemassacre.com",
"foxsports.com",
"v.baidu.com",
"nowtv.de",
"91porn.com",
"tubitv.com",
"onionstudios.com",
"twitter.com",
"videos.arte.tv",
"arte.tv",
"creative.arte.tv",
"future.arte.tv",
"concert.arte.tv",
"pluralsight.com",
"dramafever.com",
"espn.go.com",
"karrierevideos.at",
"music.163.com",
"indavideo.hu",
"kuwo.cn",
"lecture2go.uni-hamburg.de",
"90tv.ir",
"dcndigital.ae",
"video.esri.com",
"voicerepublic.com",
"myvi.ru",
"periscope.tv",
"pinkbike.com",
"playtvak.cz",
"rds.ca",
"rtvnh.nl",
"ruutu.fi",
"tv.soompi.com",
"svt.se",
"thisamericanlife.org",
"tv2.no",
"tvc.ru",
"vimeopro.com",
"dplay.se",
"video.udn.com"}
    ''' <summary>
    ''' The base list of adult hosts, joined with the XML adult entries in InitSupportVideoList. A
    ''' repeated entry is kept only once in the merged result, because getJoinVideoList skips names
    ''' already present.
    ''' </summary>
    ReadOnly builtInSupportAdultSites() As String = New String() {"xburro.com",
                                                                  "bangbros.com",
                                                                  "empflix.com",
                                                                  "gaytube.com",
                                                                  "jizzhut.com",
                                                                  "koostube.com",
                                                                  "lubetube.com",
                                                                  "mofosex.com",
                                                                  "moviesand.com",
                                                                  "porncor.com",
                                                                  "pornfish.com",
                                                                  "pornotube.com",
                                                                  "pornrabbit.com",
                                                                  "sextube.com",
                                                                  "shufuni.com",
                                                                  "timtube.com",
                                                                  "tnaflix.com",
                                                                  "vid2c.com",
                                                                  "xhamster.com",
                                                                  "xvideos.com",
                                                                  "avhere.com",
                                                                  "xtube.com",
                                                                  "xvideohost.com",
                                                                  "xxxstash.com",
                                                                  "youjizz.com",
                                                                  "youporn.com",
                                                                  "yourporntube.com",
                                                                  "yuvutu.com",
                                                                  "extremetube.com",
                                                                  "xnxx.com",
                                                                  "porntube.com",
                                                                  "redtube.com",
                                                                  "4tube.com",
                                                                  "drtuber.com",
                                                                  "spankwire.com",
                                                                  "pornerbros.com",
                                                                  "beeg.com",
                                                                  "xxxbunker.com",
                                                                  "xxxtube.fr",
                                                                  "porn.com",
                                                                  "sunporno.com",
                                                                  "cliphunter.com",
                                                                  "pornhub.com",
                                                                  "xxxymovies.com",
                                                                  "hellporno.com",
                                                                  "tube8.com",
                                                                  "video.xnxx.com",
                                                                  "xbef.com",
                                                                  "adultswim.com",
                                                                  "youporn.com",
                                                                  "pornhd.com",
                                                                  "goshgay.com",
                                                                  "foxgay.com",
                                                                  "anysex.com",
                                                                  "vporn.com",
                                                                  "pornovoisines.com"}
    ''' <summary>
    ''' Hosts handled through FLVCDHelper. getHost matches them by substring against the lowercased
    ''' DNS host, so any subdomain maps to the entry. GetInfo tries FLVCDHelper first for these
    ''' hosts and falls back to YouTubeDLHelper when the result has no valid URL.
    ''' </summary>
    ReadOnly builtFLVCDHelperSites() As String = New String() {"youku.com", "tudou.com", "ku6.com",
"v.qq.com", "sina.com.cn", "56.com",
"v.163.com", "joy.cn", "letv.com",
"tieba.baidu.com", "wasu.cn", "baofeng.com",
"v.pps.tv", "kankan.xunlei.com", "tangdou.com",
"m1905.com", "v.ifeng.com", "jstv.com",
"brtn.cn", "hunantv.com", "ent.hunantv.com",
"cztv.com", "tvscn.com", "cutv.com",
"v.iqilu.com", "mtime.com", "v.zol.com.cn",
"youku.soufun.com", "video.baomihua.com", "cuctv.com",
"art.china.cn", "v.zhiyin.cn", "world.kankanews.com",
"pinshan.com", "tv.people.com.cn", "movie.douban.com",
"v.pcgames.com.cn", "aipai.com", "v.4399pk.com",
"yinyuetai.com", "iqiyi.com", "v.pptv.com",
"tv.sohu.com", "v.sohu.com", "tv.tom.com",
"v.61.com", "kumi.cn", "channel9.msdn.com",
"video.nhl.com"}
    ''' <summary>
    ''' Hosts whose full name is the routing key. getHost returns these unchanged on an exact match
    ''' instead of cutting them down to the last two labels. For example, "videos.tf1.fr" stays
    ''' "videos.tf1.fr" rather than becoming "tf1.fr", which keeps it matching its case in GetInfo.
    ''' </summary>
    ReadOnly needReturnFullHostSites() As String = New String() {"videos.tf1.fr", "video.yahoo.com", "video.google.com",
"videos.sapo.pt", "abcnews.go.com", "video.voila.fr",
"v.ifeng.com", "on.aol.com", "english.cntv.cn",
"edition.cnn.com", "docs.google.com", "tv.nrk.no",
"up.b9dm.com", "www1.wdr.de", "video.internetvideoarchive.net",
"play.iprima.cz", "video.aktualne.cz", "urort.p3.no",
"tenplay.com.au", "video.wired.com", "on.aol.com",
"video.golem.de", "video.helsinki.fi", "minhateca.com.br",
"video.foxnews.com", "defense.gouv.fr", "sbs.com.au",
"rtl-now.rtl.de", "abc.net.au", "tv.dfb.de",
"news.cts.com.tw", "c.brightcove.com", "thedailyshow.cc.com",
"thecolbertreport.cc.com", "bbc.co.uk", "globotv.globo.com",
"g1.globo.com", "tv.aftonbladet.se", "video.vulture.com",
"utv.unistra.fr", "videos.toypics.net", "tou.tv",
"southpark.cc.com", "videos.sapo.pt", "maison.radiofrance.fr",
"pornoxo.com", "video.mgoon.com", "plus.google.com",
"tv.dfb.de", "pluzz.francetv.fr", "media.ccc.de",
"mymedia.yam.com", "video.nationalgeographic.com", "ssa.nls.uk",
"v.baidu.com", "tvthek.orf.at", "videos.arte.tv",
"creative.arte.tv", "future.arte.tv", "concert.arte.tv",
"espn.go.com", "music.163.com", "lecture2go.uni-hamburg.de",
"video.esri.com", "tv.soompi.com", "nhk.or.jp",
"video.udn.com"}
    ''' <summary>current video list version id</summary>
    ''' <remarks></remarks>
    Private Shared _videoListVersionID As Integer = 0
    ''' <summary>
    ''' Process-wide flag that makes GetInfo attach the per-site needLogin handlers only once,
    ''' however many instances exist.
    ''' </summary>
    Private Shared isInitEvent As Boolean = False
    ''' <summary>
    ''' The order of steps matters. Accounts are loaded first, then the host lists are built, which
    ''' AllSupportedWebsites, AllAdultWebsites and CheckVideoType all depend on. The youtube-dl
    ''' helper update comes last.
    ''' </summary>
    Public Sub New()
        ZenvitorAccounts.LoadAccounts()
        ' Reads the downloaded list file when it exists, otherwise the embedded GarvoViaList.xml
        ' resource, and merges it with the built-in arrays.
        InitSupportVideoList()
        YouTubeDLHelper.Update()
    End Sub

    ''' <summary>client name</summary>
    ''' <remarks></remarks>
    Private Shared Function getClientName() As String

        ' Any failure reading the assembly info is swallowed, and the method returns an empty
        ' string instead.
        Try
            ' Spaces become hyphens and the result is lowercased. For example, an assembly named
            ' "My App" yields "my-app". This value is sent as the c parameter to the helper
            ' server.
            Dim name As String = My.Application.Info.AssemblyName.Trim.Replace(" ", "-")
            Return name.ToLower
        Catch ex As Exception

        End Try

        ' An empty string is returned when the assembly name could not be read. It is still sent
        ' as c= with no value.
        Return ""
    End Function
    ''' <summary>client version</summary>
    ''' <remarks></remarks>
    Private Shared Function getClientVersion() As String

        Try
            Dim version As String = My.Application.Info.Version.ToString
            Return version.ToLower
        Catch ex As Exception

        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Media file extensions, each with its leading dot. GetExtname tests these by substring when
    ''' it falls back to the URL's extension. CheckCanRecordContentType compares them exactly after
    ''' prefixing a dot. Some entries appear twice, which affects neither check.
    ''' </summary>
    Public Shared Property extNameAllMediaFile As String() = New String() {
        ".mp4",
        ".m4b",
        ".m4v",
        ".mp4v",
        ".3gp",
        ".3g2",
        ".mov",
        ".qt",
        ".ogm",
        ".ogg",
        ".flv",
        ".f4v",
        ".avi",
        ".asf",
        ".mp2",
        ".mp3",
        ".mp4a",
        ".midi",
        ".aiff",
        ".wma",
        ".ram",
        ".wav",
        ".aac",
        ".m4a",
        ".m4p",
        ".mpeg",
        ".mpg",
        ".mpeg4",
        ".xvid",
        ".divx",
        ".h.264",
        ".dat",
        ".wmv",
        ".m1v",
        ".m2v",
        ".asf",
        ".vob",
        ".psp",
        ".vcd",
        ".mkv",
        ".mks",
        ".mka",
        ".swf",
        ".rm",
        ".rmvb",
        ".dpg",
        ".ts",
        ".webm",
        ".ape",
        ".au",
        ".h264",
        ".hlv",
        ".m3u8",
        ".f4m"}
    ''' <summary>get current garvovia list version id.
    ''' before you use version id, you HAVE to call an instance of class onece.</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property videoListVersionID() As Integer
        Get
            ' Any read or parse failure is swallowed, so the property returns the cached value,
            ' which stays 0 until a read succeeds.
            Try
                ' Only a positive version is cached. While it is 0 the file or resource is parsed
                ' again on every read.
                If _videoListVersionID > 0 Then Return _videoListVersionID

                Dim xml As XmlDocument = Nothing


                ' The downloaded list takes priority over the embedded resource, so after a server
                ' update the version reflects the new file.
                If IO.File.Exists(videoListFile) Then
                    xml = New XmlDocument()
                    ' Setting XmlResolver to Nothing stops XmlDocument from resolving external
                    ' entities or DTDs while it loads the list.
                    xml.XmlResolver = Nothing
                    xml.Load(videoListFile)
                Else
                    xml = New XmlDocument()
                    xml.XmlResolver = Nothing
                    xml.Load(Tools.GetResource("GarvoViaList.xml"))
                End If


                If Not xml Is Nothing Then
                    ' The version comes from the "version" attribute of the root Zenvitor element.
                    ' A missing element or attribute raises an exception, which is caught, and 0
                    ' is returned.
                    Dim ver As String = xml.SelectSingleNode("Zenvitor").Attributes("version").Value
                    ' A non-numeric or empty attribute leaves the cached value at 0. CInt then
                    ' accepts any numeric text, such as "37".
                    If Not ver = "" AndAlso IsNumeric(ver) Then
                        _videoListVersionID = CInt(ver)
                        Return _videoListVersionID
                    End If
                End If

            Catch ex As Exception

            End Try

            ' This is reached when the attribute was unusable or loading failed, so the return
            ' value is 0.
            Return _videoListVersionID
        End Get
    End Property

    ''' <summary>get current video list file path</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property videoListFile() As String
        Get
            ' Application.UserAppDataPath normally ends in company\product\version. Taking the
            ' parent twice reaches the company-level folder, so the GarvoViaList file is shared
            ' across product versions and survives upgrades.
            Return String.Format("{0}\GarvoViaList", IO.Directory.GetParent(IO.Directory.GetParent(Application.UserAppDataPath).ToString()).ToString())
        End Get
    End Property

    ''' <summary>
    ''' get online helper url
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property helperURL() As String
        Get
            Try
                ' Four helper endpoints are available, and one is chosen at random on each read.
                ' Each server call in this class therefore may reach a different host.
                Dim urls() As String = New String() {
                    "http://www.videohelper.example/client/get-video-info.php",
                    "http://eu.videohelper.example/client/get-video-info.php",
                    "http://save.videohelper-main.example/client/get-video-info.php",
                    "http://client.videohelper-org.example/client/get-video-info.php"}
                ' Random.Next(0, n) returns a value from 0 to n - 1. With four URLs the index is 0
                ' to 3, so the clamp on the next line never changes it.
                Dim rand As New Random()
                ' A new Random is created per read, so two reads in quick succession may pick the
                ' same endpoint.
                Dim index As Integer = rand.Next(0, urls.Length)
                If index >= urls.Length Then index = urls.Length - 1
                Return urls(index)
            Catch ex As Exception
                Return "http://client.videohelper-org.example/client/get-video-info.php"
            End Try
        End Get
    End Property
    ''' <summary>
    ''' check and update long time ago video list from server side.
    ''' if it is updated, get video list from server side instead of built-in list.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared didUpdate As Boolean = False
    ''' <summary>
    ''' Raised only after a response containing "xml" has been written to videoListFile and the
    ''' lists have been rebuilt from it.
    ''' </summary>
    Public Shared Event onDidUpdateVideListFromServer()
    ''' <summary>
    ''' Set to True for the duration of updateVideoListFromServer. didUpdate is set only once that
    ''' method finishes, whether or not the update succeeded.
    ''' </summary>
    Private Shared isUpdating As Boolean = False
    ''' <summary>
    ''' Posts the current list version to the helper server. If the reply contains "xml", the reply
    ''' replaces the local list file, the merged host lists are rebuilt, and the update event is
    ''' raised. Network or IO failures are swallowed, and both flags are still updated.
    ''' </summary>
    Private Sub updateVideoListFromServer()
        isUpdating = True
        Try
            Dim url As String = helperURL
            If Not url = "" Then
                ' The do parameter selects the server action. "updateList" here and "getInfo" in
                ' getVideoInfoFromServer share the same endpoint.
                Dim do_ As String = "updateList"
                ' Reading videoListVersionID may parse the list file or the embedded resource. A
                ' version of 0 is sent when neither gives a usable number.
                Dim id As String = videoListVersionID
                Dim Parameters = String.Format("do={0}&id={1}&c={2}&v={3}", do_, id, getClientName, getClientVersion)
                ' EasyHttp.Send posts the form-encoded parameters with the fixed referer string
                ' shown.
                Dim res As String = EasyHttp.Send(url, Parameters, "http://www.videohelper-main.example", Nothing)
                ' The only validation of the reply is that it contains "xml". Any other reply,
                ' such as an error message, leaves the existing list file untouched.
                If res.Contains("xml") Then
                    ' The file is written as UTF-8. getVideoListFromXML reads it back as text, and
                    ' videoListVersionID loads it by path.
                    IO.File.WriteAllText(videoListFile, res, System.Text.Encoding.UTF8)
                    ' Rebuilds _all_supported_websites and _all_adult_websites from the new file.
                    ' The cached _videoListVersionID is not reset here, so a version already
                    ' cached stays in effect.
                    InitSupportVideoList()
                    RaiseEvent onDidUpdateVideListFromServer()
                End If
            End If
        Catch ex As Exception

        End Try

        ' These flags are reset or set outside the Try, so they change even when the request
        ' threw.
        isUpdating = False
        didUpdate = True
    End Sub
    ''' <summary>
    ''' An exact, case-sensitive comparison. getJoinVideoList uses it to drop entries already
    ''' present. A Nothing list simply yields False.
    ''' </summary>
    Private Function isExistInList(ByVal list() As String, ByVal domain As String)
        Try

            If Not list Is Nothing Then
                For Each item In list
                    If item = domain Then Return True
                Next
            End If
        Catch ex As Exception

        End Try

        Return False
    End Function
    ''' <summary>
    ''' get video info from server side
    ''' </summary>
    ''' <param name="vi">recieve VideoInfo object from server side</param>
    ''' <remarks></remarks>
    Private Sub getVideoInfoFromServer(ByRef vi As VideoInfo)
        ' Fills vi from the helper server's reply. On a non-XML reply the reply text becomes
        ' vi.errInfo. On an exception the exception message is stored there instead, and vi's
        ' other fields are left as they were.
        Try
            Dim url As String = helperURL
            If Not url = "" Then
                ' The log records only the host part of the chosen helper URL.
                vi.addLogs(String.Format("get video info from helper: {0}", CType(New Uri(url), Uri).Host()))
                Dim do_ As String = "getInfo"
                ' The source URL is Base64-encoded with Tools.Base64.Encoder before it is sent, so
                ' special characters in it do not break the form body.
                Dim u As String = Tools.Base64.Encoder(vi.urlSource)
                ' The s value is derived from u. The encoded URL is placed between fixed prefix
                ' and suffix text, that text is Base64-encoded, and Tools.Md5FromString of the
                ' result is taken. The request carries u together with this digest.
                Dim s As String = Tools.Md5FromString(Tools.Base64.Encoder(String.Format("YOUR_SIGN_PREFIX+{0}+YOUR_SIGN_SUFFIX", u)))
                Dim Parameters = String.Format("do={0}&u={1}&s={2}&c={3}&v={4}", do_, u, s, getClientName, getClientVersion)
                Dim res As String = EasyHttp.Send(url, Parameters, "http://www.videohelper-main.example", Nothing)
                ' As with the list update, a reply that contains "xml" is treated as an XML
                ' document. If its nodes are missing, the resulting exception is caught by the
                ' outer handler and stored in errInfo.
                If res.Contains("xml") Then
                    Dim doc As XmlDocument = New XmlDocument()
                    ' External entity resolution is disabled before the server reply is parsed.
                    doc.XmlResolver = Nothing
                    doc.Load(Tools.GetStreamFromString(res))
                    ' The reply must have a root Zenvitor element with title, thumbnail and url
                    ' child elements. Each value is trimmed before use.
                    Dim firstNode As XmlNode = doc.SelectSingleNode("/Zenvitor")
                    Dim name As String = firstNode("title").InnerText.Trim
                    Dim image As String = firstNode("thumbnail").InnerText.Trim
                    Dim videoUrl As String = firstNode("url").InnerText.Trim
                    ' Characters that Tools.RemoveInvalidChars rejects are stripped from the
                    ' title, which presumably later becomes a file name.
                    vi.Title = Tools.RemoveInvalidChars(name)
                    vi.urlImage = image
                    vi.urlVideo = videoUrl
                    Try
                        ' The URL is flagged as HLS when its path ends with "m3u8". The query
                        ' string is ignored, so a URL like ".../index.m3u8?token=1" still counts.
                        ' An unparsable URL leaves the flag unchanged.
                        If New Uri(videoUrl).AbsolutePath.EndsWith("m3u8") Then
                            vi.ism3u8 = True
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    vi.errInfo = res
                End If
            End If
        Catch ex As Exception
            vi.errInfo = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Returns the comma-separated host list from the sites element, or from the adult element when
    ''' isAudlt is True. It prefers the downloaded list file over the embedded resource. It returns
    ''' Nothing when the element is empty, missing or the XML cannot be loaded.
    ''' </summary>
    Private Function getVideoListFromXML(ByVal isAudlt As Boolean) As String()
        Try
            Dim xml As New XmlDocument
            xml.XmlResolver = Nothing
            ' The file is read as text and loaded from a stream, mirroring how
            ' updateVideoListFromServer wrote it.
            If IO.File.Exists(videoListFile) Then
                Dim strXML As String = IO.File.ReadAllText(videoListFile)
                xml.Load(Tools.GetStreamFromString(strXML))
            Else
                xml.Load(Tools.GetResource("GarvoViaList.xml"))
            End If

            Dim text As String = ""
            Try
                If isAudlt Then
                    ' SelectSingleNode returns Nothing for a missing element, so InnerText throws.
                    ' The inner Catch turns that into a Nothing result.
                    text = xml.SelectSingleNode("/Zenvitor/adult").InnerText.Trim
                Else
                    text = xml.SelectSingleNode("/Zenvitor/sites").InnerText.Trim
                End If

                If Not text = "" Then
                    ' The entries are split on commas and not trimmed here. For example, "a.com,
                    ' b.com" gives "a.com" and " b.com", and getJoinVideoList trims each item.
                    Dim ary() As String = text.Split(",")
                    Return ary
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        ' A Nothing result makes getJoinVideoList return its first list unchanged.
        Return Nothing
    End Function
    ''' <summary>
    ''' Appends the trimmed items of list2 that are not already in list1, checking against list1 as
    ''' it grows, so repeats inside list2 are also added once. For example, {"a.com"} joined with
    ''' {"b.com", " a.com", "b.com"} gives {"a.com", "b.com"}. Because ReDim Preserve allocates a
    ''' new array bound to the parameter, the caller's original array is not resized.
    ''' </summary>
    Private Function getJoinVideoList(ByVal list1() As String, ByVal list2() As String)
        Try
            ' When list2 is Nothing or empty, list1 is returned unchanged.
            If Not list2 Is Nothing AndAlso list2.Length > 0 Then
                ' counter starts at list1's length, so each new item goes into the next slot after
                ' the existing entries.
                Dim counter As Integer = list1.Length

                For Each item As String In list2
                    item = item.Trim
                    ' The existence test is exact and case-sensitive, so "YouTube.com" and
                    ' "youtube.com" would both be kept.
                    If Not isExistInList(list1, item) Then
                        ReDim Preserve list1(counter)
                        list1(counter) = item
                        counter += 1
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        ' On an exception, such as list1 being Nothing, whatever list1 holds at that moment is
        ' returned.
        Return list1
    End Function
    ''' <summary>
    ''' Builds both shared host lists. It must run before AllSupportedWebsites, AllAdultWebsites or
    ''' CheckVideoType are used, and it runs again after a server list update.
    ''' </summary>
    Private Sub InitSupportVideoList()
        Dim builtSitesFromXML() As String = getVideoListFromXML(False)
        Dim builtAdultSitesFromXML() As String = getVideoListFromXML(True)


        ' Join order sets first appearance: built-in sites, then XML sites, then FLVCD hosts, then
        ' youtube-dl hosts. Each later set only adds names that are not yet present.
        _all_supported_websites = getJoinVideoList(builtInSupportSites, builtSitesFromXML)
        _all_supported_websites = getJoinVideoList(_all_supported_websites, builtFLVCDHelperSites)
        _all_supported_websites = getJoinVideoList(_all_supported_websites, youtubedlSupportSites)
        ' The merged list is passed through Tools.BubbleSort. AllSupportedWebsites still puts the
        ' custom-order hosts first, whatever order this produces.
        _all_supported_websites = Tools.BubbleSort(_all_supported_websites)


        ' The adult list is built separately from the adult XML element only. The FLVCD and
        ' youtube-dl sets are not joined into it.
        _all_adult_websites = getJoinVideoList(builtInSupportAdultSites, builtAdultSitesFromXML)
        _all_adult_websites = Tools.BubbleSort(_all_adult_websites)

    End Sub
#End Region


#Region "=======================function list======================="

    ''' <summary>
    ''' Reduces a URL to the key that GetInfo and CheckVideoType switch on. It checks in order: a
    ''' substring match on an FLVCD host, an exact match on a full-host entry, explicit remaps, and
    ''' finally the last two labels. It returns an empty string for URLs that cannot be parsed.
    ''' </summary>
    Private Function getHost(ByVal url As String) As String
        Try


            Dim _uri As New Uri(url)
            ' Lowercasing here is what makes the host comparisons below independent of the URL's
            ' letter case.
            Dim selectedSites As String = _uri.DnsSafeHost.ToLower

            ' This is a substring test, so any host that contains an FLVCD entry returns that
            ' entry. For example, "v.youku.com" yields "youku.com".
            For Each item In builtFLVCDHelperSites

                If selectedSites.Contains(item) Then
                    Return item
                End If
            Next

            For Each item As String In needReturnFullHostSites
                If selectedSites = item Then
                    Return item
                End If
            Next


            Dim host As String = Tools.regGet(_uri.DnsSafeHost, "[^.]+.[\w]+$", True).Trim.ToLower

            Select Case selectedSites
                Case "www.video.mediaset.it"
                    Return "video.mediaset.it"
                Case "my.safaribooksonline.com"
                    Return "safaribooksonline.com"
                Case "www.nhk.or.jp"
                    Return "nhk.or.jp"
                Case Else
                    Return host
            End Select
        Catch ex As Exception
            ' An empty host makes GetInfo fall through to an empty VideoInfo and the youtube-dl
            ' fallback, and makes CheckVideoType return 0.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Forwards a site handler's needLogin event to the shared onDownloadingVideoNeedLogin event,
    ''' so subscribers only need to listen on this class.
    ''' </summary>
    Private Shared Sub raiseEventNeedLogin(url As String)
        RaiseEvent onDownloadingVideoNeedLogin(url)
    End Sub

    ''' <summary>get video infomation via url</summary>
    ''' <param name="url">video url</param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Public Function GetInfo(url As String) As VideoInfo
        ' The host key decides the whole route below: FLVCD hosts first, then a dedicated site
        ' handler, then the youtube-dl fallback.
        Dim host As String = getHost(url)
        ' The five site needLogin events are wired to the forwarder once per process. Without the
        ' flag, each call would add another handler, and the event would fire repeatedly.
        If Not isInitEvent Then
            AddHandler udemy.needLogin, AddressOf raiseEventNeedLogin
            AddHandler lynda.needLogin, AddressOf raiseEventNeedLogin
            AddHandler Dailymotion.needLogin, AddressOf raiseEventNeedLogin
            AddHandler YouTube.needLogin, AddressOf raiseEventNeedLogin
            AddHandler FaceBook.needLogin, AddressOf raiseEventNeedLogin
            isInitEvent = True
        End If

        Dim vi As VideoInfo = Nothing
        Try
            ' Any FLVCD entry contained in the host routes the request to FLVCDHelper. Every
            ' branch inside returns, so the site Select below never runs for these hosts unless an
            ' exception escapes.
            For Each item In builtFLVCDHelperSites
                If host.Contains(item) Then
                    vi = FLVCDHelper.getInfo(url)

                    ' When there are no segment lists, the single urlVideo must be non-empty and
                    ' pass EasyHttp.isValideVideoUrl. Otherwise YouTubeDLHelper is tried instead.
                    If vi.SegmentVideoUrls Is Nothing Then

                        If Not vi.urlVideo = "" AndAlso EasyHttp.isValideVideoUrl(vi.urlVideo, "", "") Then
                            Return vi
                        Else
                            ' The failed attempt's log is saved before vi is replaced. It is then
                            ' appended to the new result between markers, so both attempts appear
                            ' in one log.
                            Dim log As String = vi.getLogs
                            vi = YouTubeDLHelper.GetInfo(url)
                            vi.addLogs("****** previous log start ******")
                            vi.addLogs("****** could not get video url ******")
                            vi.addLogs(log)
                            vi.addLogs("****** previous log end ******")
                            Return vi
                        End If
                    Else
                        ' For segmented results only the first URL of the first segment is probed.
                        ' The remaining segments are not checked before vi is returned.
                        Dim newurl As String = vi.SegmentVideoUrls(0).videoUrls(0)
                        If EasyHttp.isValideVideoUrl(newurl, "", "") Then
                            Return vi
                        Else
                            ' The same fallback as above. The youtube-dl result replaces the FLVCD
                            ' one entirely, and only its logs are carried over.
                            Dim log As String = vi.getLogs
                            vi = YouTubeDLHelper.GetInfo(url)
                            vi.addLogs("****** previous log start ******")
                            vi.addLogs("****** could not get video url ******")
                            vi.addLogs(log)
                            vi.addLogs("****** previous log end ******")
                            Return vi
                        End If
                    End If
                End If

            Next
        Catch ex As Exception

        End Try


        ' Each case calls a site-specific handler keyed by the host from getHost. Hosts with no
        ' case get an empty VideoInfo and rely on the youtube-dl fallback below.
        Select Case host
            Case "godtube.com"
                vi = godtube.getInfo(url)
            Case "clipfish.de"
                vi = clipfish_de.getInfo(url)
            Case "video.voila.fr"
                vi = voila_fr.getInfo(url)
            Case "bundesliga.de"
                vi = bundesliga_de.getInfo(url)
            Case "netzwelt.de"
                vi = netzwelt_de.getInfo(url)
            Case "gamestar.de"
                vi = gamestar_de.getInfo(url)
            Case "golem.de"
                vi = golem_de.getInfo(url)
            Case "allocine.fr"
                vi = allocine_fr.getInfo(url)
            Case "spiegel.de"
                vi = spiegel_de.getInfo(url)
            Case "bild.de"
                vi = bild_de.getInfo(url)
            Case "sueddeutsche.de"
                vi = sueddeutsche_de.getInfo(url)
            Case "ebaumsworld.com"
                vi = ebaumsworld_com.getInfo(url)
            Case "mademan.com"
                vi = mademan_com.getInfo(url)
            Case "lynda.com"
                vi = lynda.getInfo(url)
            Case "v.ifeng.com"
                vi = v_ifeng_com.getInfo(url)
            Case "ign.com"
                vi = ign_com.getInfo(url)
            Case "animefreak.tv"
                vi = animefreak.getInfo(url, "", "")
            Case "liveleak.com"
                vi = liveleak_com.getInfo(url)
            Case "euronews.net"
                vi = euronews_net.getInfo(url)
            Case "metatube.com"
                vi = Metatube.getInfo(url)
            Case "aniboom.com"
                vi = aniBoom.getInfo(url)
            Case "bofunk.com"
                vi = Bofunk.GetInfo(url)
            Case "boreme.com"
                vi = BoreMe.GetInfo(url)
            Case "bullshitworld.com"
                vi = BullshitWorld.GetInfo(url)
            Case "collegehumor.com"
                vi = CollegeHumor.GetInfo(url)
            Case "craveonline.com"
                vi = CraveOnline.GetInfo(url)
            Case "dailyhaha.com"
                vi = DailyHaHa.GetInfo(url)
            Case "drunkcow.com"
                vi = Drunkcow.GetInfo(url)
            Case "extremefunnyhumor.com"
                vi = ExtremeFunnyHumor.GetInfo(url)
            Case "freefunnyvideo.org"
                vi = FreeFunnyVideo.GetInfo(url)
            Case "funatico.com"
                vi = funatico.getInfo(url)
            Case "funnyearth.com"
                vi = FunnyEarth.GetInfo(url)
            Case "funnyhub.com"
                vi = funnyhub.getInfo(url)
            Case "funnyjunk.com"
                vi = funnyjunk.getInfo(url)
            Case "funnyordie.com"
                vi = funnyordie.getInfo(url)
            Case "funnyplace.org"
                vi = funnyplace.GetInfo(url)
            Case "funnyreign.com"
                vi = FunnyReign.GetInfo(url)
            Case "fvrss.com"
                vi = fvrss.GetInfo(url)
            Case "guzer.com"
                vi = Guzer.GetInfo(url)
            Case "jokeroo.com"
                vi = Jokeroo.GetInfo(url)
            Case "killsometime.com"
                vi = KillSomeTime.GetInfo(url)
            Case "lemonzoo.com"
                vi = Lemonzoo.GetInfo(url)
            Case "machovideo.com"
                vi = MachoVideo.GetInfo(url)
            Case "mediabum.com"
                vi = MediaBum.GetInfo(url)
            Case "plentyofvideos.com"
                vi = PlentyofVideos.GetInfo(url)
            Case "stupidvideos.com"
                vi = StupidVideos.GetInfo(url)
            Case "yikers.com"
                vi = Yikers.GetInfo(url)
            Case "abcnews.go.com"
                vi = ABCNews.GetInfo(url)
            Case "abum.com"
                vi = aBum.GetInfo(url)
            Case "blip.tv"
                vi = Blip.getInfo(url)
            Case "break.com"
                vi = Break.getInfo(url)
            Case "current.com"
                vi = CurrentTV.getInfo(url)
            ' The short host "dai.ly" and the main host reach the same handler.
            Case "dailymotion.com", "dai.ly"
                vi = Dailymotion.getInfo(url)
            Case "dotsub.com"
                vi = DotSub.GetInfo(url)
            Case "ehow.com"
                vi = ehow.GetInfo(url)
            Case "flowgo.com"
                vi = flowgo.getInfo(url)
            Case "tv2.hu"
                vi = tv2_hu.GetInfo(url)
            Case "13gb.com"
                vi = Gb13.GetInfo(url)
            Case "glumbert.com"
                vi = glumbert.getInfo(url)
            Case "video.google.com"
                vi = Google.getInfo(url)
            Case "hornoxe.com"
                vi = hornoxe.getInfo(url)
            Case "howcast.com"
                vi = howcast.GetInfo(url)
            Case "last.fm"
                vi = lastfm.GetInfo(url)
            Case "megavideo.com"
                vi = Megavideo.getInfo(url)
            Case "metacafe.com"
                vi = Metacafe.getInfo(url)
            Case "on.aol.com"
                vi = Min5.GetInfo(url)
            Case "monkeysee.com"
                vi = monkeysee.GetInfo(url)
            Case "movie2k.com"
                vi = Movie2k.GetInfo(url)
            Case "photobucket.com"
                vi = photobucket.getInfo(url)
            Case "videos.sapo.pt"
                vi = Sapopt.GetInfo(url)
            Case "spike.com"
                vi = Spike.getInfo(url)
            Case "tagtele.com"
                vi = Tagtele.GetInfo(url)
            Case "teachertube.com"
                vi = TeacherTube.GetInfo(url)
            Case "videos.tf1.fr"
                vi = TF1.GetInfo(url)
            Case "tooshocking.com"
                vi = TooShocking.getInfo(url)
            Case "toppeo.com"
                vi = Toppeo.GetInfo(url)
            Case "veoh.com"
                vi = Veoh.getInfo(url)
            Case "vimeo.com"
                vi = Vimeo.getInfo(url)
            Case "wat.tv"
                vi = WatTV.GetInfo(url)
            Case "wideo.fr"
                vi = Wideo.GetInfo(url)
            Case "video.yahoo.com"
                vi = Yahoo.getInfo(url)
            ' Short "youtu.be" links reach the same handler as full watch URLs.
            Case "youtube.com", "youtu.be"
                vi = YouTube.GetInfo(url)
            Case "facebook.com"
                vi = FaceBook.GetInfo(url)
            Case "narutoget.com"
                vi = Narutoget.GetInfo(url)
            Case "himado.in"
                vi = Himado.getInfo(url)
            Case "vevo.com"
                vi = vevo.getInfo(url)
            Case "webinarwithjohn.com"
                vi = webinarwithjohn.getInfo(url)
            Case "udemy.com"
                vi = udemy.GetInfo(url)
            Case "english.cntv.cn"
                vi = cntv_cn.getInfo(url)
            Case "travelchannel.com"
                vi = travelchannel.getInfo(url)
            Case "ndr.de"
                vi = ndr_de.GetInfo(url)
            Case "rutube.ru"
                vi = Rutube.getInfo(url)
            Case "c-spanvideo.org", "c-span.org"
                vi = cspanVideo.getInfo(url)
            Case "edition.cnn.com"
                vi = CNN.getInfo(url)
            Case "liveleak.com"
                vi = liveleak.GetInfo(url)
            Case "tinypic.com"
                vi = tinypic.GetInfo(url)
            Case "vube.com"
                vi = vube.GetInfo(url)
            Case "keek.com"
                vi = keek.GetInfo(url)
            Case "canalplus.fr"
                vi = canalplus.getInfo(url)
            Case "anitube.se"
                vi = anitube.getInfo(url)
            Case "rai.tv"
                vi = raitv.getInfo(url)
            Case "docs.google.com"
                vi = DocsGoogleCom.GetInfo(url)
            Case "daturaonline.com"
                vi = Daturaonline.GetInfo(url)
            Case "tv.nrk.no"
                vi = tvnrkno.getInfo(url)
            Case "up.b9dm.com"
                vi = b9dm.getInfo(url)
            Case "sweflix.com"
                vi = sweflix.GetInfo(url)
            Case "guygowan.com"
                vi = guygowan.GetInfo(url)
            ' Two hosts share one handler here.
            Case "wellnessfamilysummit.com", "paleohacks.com"
                vi = wellnessfamilysummit.GetInfo(url)
            Case "digestionsessions.com"
                vi = digestionsessions.GetInfo(url)
            Case "tubechop.com"
                vi = tubechop.GetInfo(url)
            Case "d1g.com"
                vi = d1g.getInfo(url)
            Case "miomio.tv"
                vi = miomio.getInfo(url)
            Case "nosub.tv"
                vi = nosubtv.GetInfo(url)
            Case "nhk.or.jp"
                vi = nhkorjp.GetInfo(url)
            ' An unknown host produces an empty VideoInfo. Its empty urlVideo then triggers the
            ' youtube-dl fallback below.
            Case Else
                vi = New VideoInfo()
        End Select
        ' A handler may return Nothing. Replacing it with an empty object keeps the property
        ' assignments below from failing.
        If vi Is Nothing Then vi = New VideoInfo()

        ' The original URL is kept only when the handler did not set its own source URL.
        If vi.urlSource = "" Then vi.urlSource = url
        ' The routing key is stored on the result. When youtube-dl replaces vi below, this host
        ' assignment is not repeated on the new object.
        vi.host = host
        ' Results from nosub.tv skip validation and are returned exactly as the handler produced
        ' them.
        If Not host = "nosub.tv" Then
            If vi.SegmentVideoUrls Is Nothing Then
                ' Valid single-URL results are kept, and results with segment lists are kept
                ' without probing. Only a missing or failing urlVideo goes to youtube-dl.
                If Not vi.urlVideo = "" AndAlso EasyHttp.isValideVideoUrl(vi.urlVideo, "", "") Then
                Else
                    Dim log As String = vi.getLogs
                    ' The youtube-dl result replaces vi and keeps the earlier attempt's log inside
                    ' markers.
                    vi = YouTubeDLHelper.GetInfo(url)
                    vi.addLogs("****** previous log start ******")
                    vi.addLogs("****** could not get video url ******")
                    vi.addLogs(log)
                    vi.addLogs("****** previous log end ******")

                End If
            End If
        End If
        Return vi
    End Function


    ''' <summary>
    ''' get recorded video info from url, which were recorded by html5 video recorder
    ''' </summary>
    ''' <param name="url"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetInfoFromRecordedURL(url As String) As VideoInfo
        ' An unparsable URL throws here, because nothing in this method catches the exception.
        Dim uri As New Uri(url)
        ' The exact host of the recorded request picks the handler. For example,
        ' "vid.pluralsight.com" goes to pluralsight, and any other host returns Nothing.
        Dim host As String = uri.Host
        Select Case host
            Case "api.letvcloud.com"
                Return bilibili.GetInfo(url)
            Case "vid.pluralsight.com"
                Return pluralsight.GetInfo(url)
            Case "trans-idx.pandora.tv"
                Return pandora_tv.GetInfo(url)
            ' Nothing signals that the recorded URL belongs to none of the three recorder-specific
            ' handlers.
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' check video type: return the index with All supported video websites list
    ''' </summary>
    ''' <param name="url"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckVideoType(ByVal url As String) As Integer
        Try
            ' The index is looked up with the same getHost key that GetInfo uses, so the two agree
            ' on which site a URL belongs to.
            Dim host As String = getHost(url)
            If Not host = "" Then
                ' AllSupportedWebsites is read on every iteration, and each read builds a new
                ' array. The custom-order hosts therefore keep indexes 0 to 4 on every read.
                For i As Integer = 0 To AllSupportedWebsites.Length - 1
                    If AllSupportedWebsites(i).ToLower = host Then
                        ' Three hosts need a path check as well. A break.com URL without
                        ' "/video/", a rai.tv URL without "/dl/", or an nhk.or.jp URL without
                        ' "/kokokoza/" does not return its index, so the loop runs on and ends at
                        ' 0.
                        If host = "break.com" Then
                            If url.Contains("/video/") Then
                                Return i
                            End If

                        ElseIf host = "rai.tv" Then
                            If url.Contains("/dl/") Then
                                Return i
                            End If
                        ElseIf host = "nhk.or.jp" Then
                            If url.Contains("/kokokoza/") Then
                                Return i
                            End If
                        Else
                            Return i
                        End If
                    End If
                Next
                ' Returns 0, the "# Unknown #" slot, when the host is not in the list or its path
                ' check failed.
                Return 0
            End If
        Catch ex As Exception

        End Try

        ' Reached when the host was empty or an exception occurred. Both cases count as unknown.
        Return 0
    End Function
    ''' <summary>
    ''' match extend file name from content type and url
    ''' </summary>
    ''' <param name="Type"></param>
    ''' <param name="url"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetExtname(ByVal Type As String, ByVal url As String) As String

        ' Lowercasing and trimming the content type makes the Contains tests below independent of
        ' header formatting. For example, " Video/MP4 " becomes "video/mp4".
        Type = Type.ToLower.Trim
        ' This special case applies only when the content type matches exactly and the URL
        ' contains "interia.pl". Other URLs with the same type fall through to the URL-extension
        ' check.
        If Type = "application/int-pl" AndAlso url.Contains("interia.pl") Then
            Return "flv"
        ElseIf Type.Contains("x-shockwave-flash") Then


            ' Flash content is identified by substring, so types such as
            ' "application/x-shockwave-flash" map to "swf".
            Return "swf"
        ElseIf Type.Contains("application/vnd.apple.mpegurl") Then
            Return "m3u8"
        ElseIf Type.StartsWith("video") Then
            ' Order matters in this chain because the tests are substrings. "3gpp2" must be tested
            ' before "3gp", since "video/3gpp2" also contains "3gp". "mp4" comes before "mpeg", so
            ' "video/mp4" never becomes "mpeg". A video type matching none of these falls through
            ' to the URL check.
            If Type.Contains("f4m") Then
                Return "f4m"
            ElseIf Type.Contains("mp4") Then
                Return "mp4"
            ElseIf Type.Contains("3gpp2") Then
                Return "3g2"
            ElseIf Type.Contains("3gp") Then
                Return "3gp"
            ElseIf Type.Contains("h261") Then
                Return "h261"
            ElseIf Type.Contains("h263") Then
                Return "h263"
            ElseIf Type.Contains("mpeg") Then
                Return "mpeg"
            ElseIf Type.Contains("ogg") Then
                Return "ogg"
            ElseIf Type.Contains("quicktime") Then
                Return "mov"
            ElseIf Type.Contains("mov") Then
                Return "mov"
            ElseIf Type.Contains("avi") Then
                Return "avi"
            ElseIf Type.Contains("asf") Then
                Return "asf"
            ElseIf Type.Contains("wmv") Then
                Return "wmv"
            ElseIf Type.Contains("f4v") Then
                Return "f4v"
            ElseIf Type.Contains("flv") Then
                Return "flv"
            ElseIf Type.Contains("m4v") Then
                Return "m4v"
            ElseIf Type.Contains("msvideo") Then
                Return "avi"
            ElseIf Type.Contains("webm") Then
                Return "webm"
            ElseIf Type.Contains("f4f") Then
                Return "f4f"
            End If


        ElseIf Type.StartsWith("audio") Then
            ' The audio tests are also ordered. "mp3" and "mp2" are tested before "mpeg", so
            ' "audio/mpeg" maps to "mp3". "audio/mp4" maps to "mp4a", which is in
            ' extNameAllMediaFile.
            If Type.Contains("midi") Then
                Return "midi"
            ElseIf Type.Contains("ogg") Then
                Return "ogg"
            ElseIf Type.Contains("m4v") Then
                Return "m4v"
            ElseIf Type.Contains("aac") Then
                Return "aac"
            ElseIf Type.Contains("aiff") Then
                Return "aiff"
            ElseIf Type.Contains("wma") Then
                Return "wma"
            ElseIf Type.Contains("realaudio") Then
                Return "ram"
            ElseIf Type.Contains("wav") Then
                Return "wav"
            ElseIf Type.Contains("mp3") Then
                Return "mp3"
            ElseIf Type.Contains("mp2") Then
                Return "mp2"
            ElseIf Type.Contains("mpeg") Then
                ' The common "audio/mpeg" type lands here, because it contains neither "mp3" nor
                ' "mp2".
                Return "mp3"
            ElseIf Type.Contains("mp4") Then
                Return "mp4a"
            End If
        End If


        Try
            Dim u As New Uri(url)
            Dim u1 As String = u.AbsolutePath
            ' Path.GetExtension returns the last dot-suffix including the dot, or "" when there is
            ' none.
            Dim e As String = Path.GetExtension(u1)
            If Not e = "" Then


                ' The list entries are tested with Contains against e, so an extension is accepted
                ' when it equals a listed entry or is part of one. The dot is trimmed from the
                ' returned value.
                For Each item As String In extNameAllMediaFile
                    If item.Contains(e) Then Return e.Trim("."c)
                Next
            End If
        Catch ex As Exception
            ' An unparsable URL returns an empty string, the same as an unknown type.
            Return ""

        End Try

        Return ""
    End Function

    ''' <summary>
    ''' get base domain from System.Uri
    ''' </summary>
    ''' <param name="uri"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetBaseDomain(ByVal uri As Uri) As String

        Try


            ' The suffixes are checked in this order, and the first match is used. A host ending
            ' in a suffix not in this list is returned whole.
            Dim longTlds() As String = {".nl", ".be", ".de", ".eu", ".fr", ".com", ".net", ".info", ".org", ".biz", ".co.uk", ".nu", ".tv"}


            For i As Integer = 0 To longTlds.Length - 1
                If uri.Host.EndsWith(longTlds(i)) Then

                    ' The matched suffix is cut off, and the last dot in what remains marks the
                    ' start of the base label. For example, "videos.example.com" leaves
                    ' "videos.example", whose last dot is at 6, so the method returns
                    ' "example.com".
                    Dim firstDotPos As Integer = uri.Host.Substring(0, uri.Host.Length - longTlds(i).Length).LastIndexOf("."c)
                    Return uri.Host.Substring(firstDotPos + 1)
                End If
            Next
        Catch ex As Exception

        End Try
        ' When there is no earlier dot, LastIndexOf returns -1, so the code above returns the
        ' whole host, for example "example.com". Hosts whose suffix is not listed also end up here
        ' unchanged.
        Return uri.Host
    End Function


    ''' <summary>
    ''' convent url from http://www.youtube.com/get_video_info?video_id=y0oSyHrVTK8 to http://www.youtube.com/watch?v=y0oSyHrVTK8
    ''' </summary>
    ''' <param name="url">url</param>
    ''' <returns>converted url</returns>
    ''' <remarks></remarks>
    Public Shared Function getYouTubeWatchUrlFromGetVideoInfoUrl(url As String) As String
        Try
            Dim uri As New Uri(url)
            ' Only youtube.com and youtu.be hosts, matched by substring, are rewritten. Every
            ' other URL is returned exactly as given.
            If uri.Host.Contains("youtube.com") OrElse uri.Host.Contains("youtu.be") Then
                ' Looks up the video_id query value. If the lookup throws for a missing key, the
                ' Catch returns the original URL.
                Dim v As String = Tools.parseQueryString(uri)("video_id")
                If Not v = "" Then
                    v = v.Replace("video_id=", "")
                    url = String.Format("http://www.youtube.com/watch?v={0}", v)
                    Return url
                End If
            End If

        Catch ex As Exception

        End Try
        Return url
    End Function

    ''' <summary>
    ''' Decides whether a URL names a collection rather than a single video, using host-specific
    ''' path rules. Unparsable URLs and hosts without a rule return False.
    ''' </summary>
    Public Shared Function isVideoChannelUrl(ByVal url As String) As Boolean
        Try

            Dim _uri As New Uri(url)

            ' Channel, user and playlist paths count. A YouTube watch path does not return here
            ' and continues to the later host checks, which do not match it.
            If _uri.Host.ToLower.Contains("youtube.com") Then
                Dim path As String = _uri.AbsolutePath
                If path.StartsWith("/channel") OrElse path.StartsWith("/user") OrElse path.StartsWith("/playlist") Then
                    Return True
                End If
            End If

            If _uri.Host.ToLower.Contains("vevo.com") Then
                Dim path As String = _uri.AbsolutePath
                If path.StartsWith("/watch/playlist") Then
                    Return True
                End If
            End If
            ' A safaribooksonline.com path counts when it contains a run of 5 to 20 digits. This
            ' branch always returns, whether the answer is True or False.
            If _uri.Host.ToLower.Contains("safaribooksonline.com") Then
                Dim path As String = Tools.regGet(_uri.AbsolutePath, "\d{5,20}", True)
                Return Not path = ""
            End If
            ' A lynda.com path counts when it contains digits followed by "-2.html" as a segment,
            ' for example "/course/12345-2.html".
            If _uri.Host.ToLower.Contains("lynda.com") Then
                Dim path As String = Tools.regGet(_uri.PathAndQuery, "/\d+-2.html", True)
                If Not path = "" Then
                    Return True
                End If
                Return False
            End If

            ' These checks test the whole URL string, not just its path, for the section marker.
            ' They mirror the path checks that CheckVideoType applies to the same hosts.
            If _uri.Host.ToLower.Contains("nhk.or.jp") Then
                If url.Contains("/kokokoza") Then
                    Return True
                End If
                Return False
            End If

            If _uri.Host.ToLower.Contains("rai.tv") Then
                If url.Contains("/dl/replaytv/") Then
                    Return True
                End If
                Return False
            End If

        Catch ex As Exception

        End Try

        ' Reached for hosts without a rule, for YouTube or vevo paths that did not match, and for
        ' URLs that could not be parsed.
        Return False
    End Function
    ''' <summary>
    ''' ex: http://www.youtube.com/playlist?list=PL8F6B9BE699361C68 or http://www.youtube.com/user/USERNAME/videos
    ''' </summary>
    ''' <param name="url">url</param>
    ''' <param name="isPlaylist">it is playlist</param>
    ''' <returns>ex: PL8F6B9BE699361C68</returns>
    ''' <remarks></remarks>
    Public Shared Function getYouTubeChannelID(ByVal url As String, ByRef isPlaylist As Boolean) As String
        Dim _uri As New Uri(url)
        ' For a playlist URL the ID is the value of list=. For example, "/playlist?list=PLabc-12"
        ' gives "PLabc-12", and isPlaylist is set to True.
        If _uri.AbsolutePath.StartsWith("/playlist") Then
            Dim id As String = Tools.regGet(_uri.PathAndQuery, "list=[\w\-]+", True).Replace("list=", "").Trim
            isPlaylist = True
            Return id
        ElseIf _uri.Segments.Length >= 3 Then
            Dim id As String = _uri.Segments(2).Replace("/", "")
            isPlaylist = False
            Return id
        End If
        ' A path with fewer than three segments returns "" and leaves isPlaylist unchanged. An
        ' unparsable URL throws, because nothing here catches the exception.
        Return ""
    End Function

    ''' <summary>
    ''' Because url is ByRef, a match rewrites the caller's variable to the canonical get_video_info
    ''' form. A non-match leaves it unchanged.
    ''' </summary>
    Public Shared Function isYouTubeGetVideoInfoUrl(ByRef url As String) As Boolean
        Try
            Dim u As New Uri(url)
            If u.Host.Contains("youtube.com") OrElse u.Host.Contains("youtu.be") Then
                Dim values = Tools.parseQueryString(u)
                ' A video_id parameter marks a video-info request. Requests that also carry
                ' ad_type are excluded, so advertisement lookups are not treated as videos.
                If values.ContainsKey("video_id") AndAlso Not values.ContainsKey("ad_type") Then
                    Dim videoid As String = values("video_id")
                    ' Only the video ID is kept. All other query parameters of the original URL
                    ' are dropped from the rewritten URL.
                    url = String.Format("http://www.youtube.com/get_video_info?video_id={0}", videoid)
                    Return True
                End If

            End If
        Catch ex As Exception

        End Try

        Return False
    End Function

#Region "=====can record url====="


    ''' <summary>
    ''' A missing header returns "" instead of Nothing, because a Hashtable indexer yields Nothing
    ''' for an absent key. This lets callers use Contains on the result without a null check.
    ''' </summary>
    Private Shared Function getHTTPHeaderItem(items As Hashtable, name As String) As String
        Dim value As String = items(name)
        If value Is Nothing Then
            value = ""
        End If
        Return value
    End Function
    ''' <summary>
    ''' check can record url after recording session complete
    ''' </summary>
    ''' <param name="url"></param>
    ''' <param name="headerItem"></param>
    ''' <returns>true: if can can record</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckCanRecordContentTypeAfterSessionComplete(url As String, headerItem As Hashtable) As Boolean
        ' The header names must match the keys in the Hashtable exactly, for example
        ' "Content-Type". Whether the lookup ignores case depends on how the caller built the
        ' table.
        Dim content_type As String = getHTTPHeaderItem(headerItem, "Content-Type")
        Dim server As String = getHTTPHeaderItem(headerItem, "Server")

        ' An empty or text/plain body counts as recordable only when the Server header names that
        ' media server. Its real video URL is then pulled from the body by
        ' GetVideoURLAfterSessionComplete.
        If (content_type = "text/plain" Or content_type = "") AndAlso server.Contains("Pandora TV Media Server") Then
            Return True
        ElseIf content_type.Contains("application/javascript") AndAlso url.Contains("mls.myvideo.de") AndAlso url.Contains("access_token=") AndAlso url.Contains("client_location") Then
            ''for myvideo.de
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' get video url after session complete
    ''' </summary>
    ''' <param name="url"></param>
    ''' <param name="resBody"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetVideoURLAfterSessionComplete(url As String, resBody As Byte()) As String

        Try
            Dim u As New Uri(url)
            ' The URL must carry "flv", "key1=" and "key2=". Only then is the body decoded as
            ' UTF-8 and searched for a URL.
            If u.Host.Contains("trans-idx.pandora.tv") AndAlso url.Contains("flv") AndAlso url.Contains("key1=") AndAlso url.Contains("key2=") Then
                Dim resJSON As String = System.Text.Encoding.UTF8.GetString(resBody)

                ' The first double-quoted text that begins with http is taken, and its quotes are
                ' removed. No JSON parsing is done.
                Dim VideoUrl As String = Tools.regGet(resJSON, """http.*?""", True).Replace("""", "")
                Return VideoUrl
            ElseIf u.Host.Contains("mls.myvideo.de") AndAlso url.Contains("access_token=") AndAlso url.Contains("client_location") Then
                ''for myvideo.de
                Dim resJSON As String = System.Text.Encoding.UTF8.GetString(resBody)
                ' The first quoted http text that ends in m3u8 is kept as a fallback, in case the
                ' more specific "url" field lookup below finds nothing.
                Dim VideoUrl As String = Tools.regGet(resJSON, """http.*?m3u8""", True).Replace("""", "").Trim
                If Not VideoUrl = "" Then
                    Dim m3u8url As String = VideoUrl
                    ' The value of a "url" key ending in m3u8 is preferred. Backslashes are
                    ' removed first, so JSON-escaped slashes such as "http:\/\/h\/a.m3u8" become
                    ' usable before the quoted URL is extracted.
                    VideoUrl = Tools.regGet(resJSON, """url"":""http.*?m3u8""", True).Replace("\", "")
                    VideoUrl = Tools.regGet(VideoUrl, """http.*?m3u8""", True).Replace("""", "").Trim
                    ' If the "url" key gave nothing, the fallback m3u8 address from the first
                    ' search is returned.
                    If VideoUrl = "" Then VideoUrl = m3u8url

                End If
                Return VideoUrl
            End If

        Catch ex As Exception

        End Try


        ' Returns an empty string for hosts without a rule, when nothing matched, or when the URL
        ' or body could not be parsed.
        Return ""

    End Function


    ''' <summary>
    ''' check can media url which within content_type and above_length
    ''' </summary>
    ''' <param name="url"></param>
    ''' <param name="content_type"></param>
    ''' <param name="content_length"></param>
    ''' <param name="above_length">above length, this param need string</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CheckCanRecordContentType(url As String, ByVal content_type As String, ByVal content_length As String, ByVal above_length As Int32,
                              Optional ByVal exclude_enable As Boolean = False,
                              Optional ByVal exclude_type As String = "") As Boolean
        Try
            ' Lowercasing makes every later content_type test independent of case. GetExtname also
            ' receives this normalized value.
            content_type = content_type.ToLower.Trim
            Dim result As Boolean = False
            Dim u As New Uri(url)
            ' A non-video response whose path ends in "letv" and whose URL carries the crypt,
            ' bcloud and video_type markers is rejected before any other rule runs.
            If Not content_type.Contains("video") Then
                If (u.AbsolutePath.EndsWith("letv") AndAlso url.Contains("crypt=") AndAlso url.Contains("bcloud") _
                   AndAlso url.Contains("video_type")) Then
                    Return False
                End If

            End If
            ' These URL-pattern rules come before the content-type test and return at once. A URL
            ' that matches one of them is accepted or rejected whatever its content type and
            ' length.
            If u.Host.Contains("api.letvcloud.com") AndAlso url.Contains("gpc.php?page_url=") Then
                Return True
            End If
            If url.Contains("dailymotion.com/embed/video/") Then

                Return True
            End If
            ' On that CDN host, URLs matching the sec(...)/video/digits pattern are rejected.
            ' Other URLs on the host continue to the remaining checks.
            If u.Host.Contains("dmcdn.net") Then
                Dim dmcdn As String = Tools.regGet(url, "(dailymotion.com|dmcdn.net)/sec\(\w+\).*/video/\d+", True)
                If Not dmcdn = "" Then
                    Return False
                End If

            End If
            ' Manifest URLs ending in ".mnft" under a /video/ path are accepted without a size
            ' check.
            If u.Host.Contains("dailymotion.com") Then
                Dim video_mnft As String = Tools.regGet(url, "dailymotion.com/.*/video/\w+\.mnft", True)
                If Not video_mnft = "" Then
                    Return True
                End If
            End If
            If u.Host.Contains("c.brightcove.com") Then
                If url.Contains("/services/viewer") AndAlso url.Contains("playerKey") Then
                    Return True
                End If
            End If
            ' This call may rewrite url to the get_video_info form. That is harmless here, because
            ' the method returns True right away.
            If isYouTubeGetVideoInfoUrl(url) Then
                Return True
            End If

            ' A media content type makes the response a candidate, except for f4f fragments, which
            ' are rejected outright. The size check below still applies.
            If content_type.Contains("video") Or content_type.Contains("audio") Or content_type.Contains("x-shockwave-flash") Then
                If content_type.Contains("f4f") Then
                    Return False
                End If
                result = True

                ' WMV content served from an "asx" URL is accepted immediately, skipping the
                ' extension, exclude and size checks.
                If content_type.Contains("x-ms-wmv") AndAlso url.Contains("asx") Then
                    Return True
                End If
            End If

            ' In these patterns an unescaped dot matches any character, so they act as loose
            ' host-and-path filters. The first accepts stream requests that carry an appToken, and
            ' the second rejects key-bearing URLs.
            If Not Tools.regGet(url, "api.kewego.com.*getStream.*appToken.*", True) = "" Then
                Return True
            End If

            If Not Tools.regGet(url, "v.kewego.com.*key%3D.*", True) = "" Then
                Return False
            End If

            ' This rule accepts matching flv URLs. Requests that contain "method=differ" are
            ' excluded from it.
            If url.Contains("pandora.tv") AndAlso url.Contains("keigoo") AndAlso url.Contains("flv@key") AndAlso Not url.Contains("method=differ") Then
                Return True
            End If

            ' The extension comes from the content type or, failing that, from the URL path. For
            ' example, "video/mp4" gives "mp4".
            Dim extname As String = GetExtname(content_type, url)

            ' Paths containing "videoplayback" are treated as media whatever their type. The
            ' extension is set to a placeholder that matches neither the exclude list nor
            ' m3u8/f4m.
            If u.AbsolutePath.Contains("videoplayback") Then
                extname = "videoplayback"
                result = True
            End If
            ' HLS and HDS manifests are accepted without the exclude and size checks, since a
            ' playlist file is small.
            If extname = "m3u8" OrElse extname = "f4m" Then
                Return True
            End If
            If Not extname = "" Then
                ' When the content type did not already qualify the response, the dotted extension
                ' must equal an entry in extNameAllMediaFile exactly. For example, "flv" becomes
                ' ".flv", which matches.
                If Not result Then
                    extname = "." & extname
                    For Each item As String In extNameAllMediaFile
                        If extname = item Then
                            result = True
                        End If
                    Next
                End If
                If result Then
                    ' Exclusion applies only when it is enabled and exclude_type is non-empty. It
                    ' can turn an accepted response back into a rejected one.
                    If exclude_enable Then
                        If Not exclude_type = "" Then
                            ' The exclude list is comma-separated, and each entry is lowercased
                            ' and stripped of spaces and dots. So "MP3, .wav" excludes both "mp3"
                            ' and "wav", whether or not extname carries a leading dot at this
                            ' point.
                            Dim excludeList() As String = exclude_type.Split(",")
                            If Not extname = "" Then
                                For Each item In excludeList
                                    If extname.Trim("."c) = item.ToLower.Trim.Trim("."c) Then
                                        result = False
                                        Exit For
                                    End If
                                Next

                            End If
                        End If
                    End If
                End If

            End If

            ' Every candidate that got this far must declare a numeric Content-Length. A missing
            ' or non-numeric length rejects it.
            If result Then
                If Not content_length = "" Then
                    If IsNumeric(content_length) Then
                        ' above_length is in kilobytes and content_length in bytes. For example,
                        ' above_length 500 sets the threshold at 512000 bytes, so a length of
                        ' "600000" passes, "512000" fails because the test is strictly greater,
                        ' and "abc" fails.
                        If CDbl(content_length) > above_length * 1024 Then
                            result = True
                        Else
                            result = False
                        End If
                    Else
                        result = False
                    End If
                Else
                    result = False
                End If
            End If

            Return result
        Catch ex As Exception
            ' Any exception, such as an unparsable URL or a Nothing content_type, is treated as
            ' not recordable.
            Return False

        End Try
    End Function

#End Region

    ''' <summary>
    ''' Shows a modal critical message box. It contains the rejected URL, a blank line and an
    ''' example URL, with appName as the window title.
    ''' </summary>
    Private Shared Sub showErrorVideoUrl(ByVal url As String, ByVal exampleUrl As String, ByVal appName As String)
        Dim error_msg As String = String.Format("Error: video url is incorrect!{0}{1}{2}{3}For example: {4}", vbCrLf, url, vbCrLf, vbCrLf, exampleUrl)
        MsgBox(error_msg, MsgBoxStyle.Critical, appName)
    End Sub

#End Region
End Class
