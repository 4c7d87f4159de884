# Stand-in: the real program runs only inside the U2 host, which is not rebuilt here.
# Windows exception script: reports replication exceptions raised on the server.
