[playlist]
NumberOfEntries=1
File1=http://stream.example/bbc_radio_one.mp3
