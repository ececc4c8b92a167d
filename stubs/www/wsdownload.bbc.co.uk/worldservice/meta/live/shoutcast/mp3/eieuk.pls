[playlist]
NumberOfEntries=1
File1=http://wsdownload.bbc.co.uk/worldservice/meta/live/shoutcast/mp3/eieuk.mp3
