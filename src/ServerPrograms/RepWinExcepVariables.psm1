# Stand-in: the real program runs only inside the U2 host, which is not rebuilt here.
# Settings module read by RepWinExcep.ps1.
