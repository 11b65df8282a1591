#!/bin/bash
# Stand-in for a CAD tool's program (PADS Logic "powerlogic", PADS Layout "powerpcb", Pulsonix):
# the settings dialogs start it when no process of that name runs. It only stays running, under
# the name it was installed as, until it is ended.
while sleep 60; do :; done
