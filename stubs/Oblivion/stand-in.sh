#!/bin/sh
# Stand-in for the game's own programs (the game, its construction set and its tools), which are
# not to be had here: each name the launcher starts links to this script. It tells the terminal
# which program was started and, where OBLIVION_STAND_IN_LOG names a file, adds that name to it.
name=$(basename "$0")
echo "$name started (stand-in)"
if [ -n "$OBLIVION_STAND_IN_LOG" ]; then
    echo "$name" >> "$OBLIVION_STAND_IN_LOG"
fi
