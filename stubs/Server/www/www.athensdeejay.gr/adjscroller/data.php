<nowplaying><artist>Deejay Crew</artist><title>Party Time</title></nowplaying>
