# make        builds the program, the stand-ins in stubs/ and the tests
# make test   builds all, then runs the tests on the current X display ($DISPLAY)
# make run    starts the stand-in browser and the program on the current X display
# The build also makes the stand-in for Windows' system sound, the program's default sound file,
# under the name Mono gives that path in the folder the program starts in: the project's root for
# make run, tests/bin (the test runner's folder) for make test.
STUBS := $(CURDIR)/stubs
RUNENV := LD_LIBRARY_PATH=$(STUBS) PATH=$(STUBS):$(PATH)
XUNIT := $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe

all:
	gcc -shared -fPIC -O2 -o stubs/libuser32.so stubs/user32.c -lX11 -lXtst
	dotnet build -nologo -v q stubs/OSMbrowser.vbproj -o stubs/bin
	dotnet build -nologo -v q src/OSMgrabber.vbproj -o bin
	dotnet build -nologo -v q tests/OSMgrabber.Tests.vbproj -o tests/bin
	ffmpeg -y -loglevel error -f lavfi -i sine=frequency=880:duration=0.5 'file:c:\Windows\Media\tada.wav'
	cp 'c:\Windows\Media\tada.wav' tests/bin/

test: all
	export HOME=$$(mktemp -d) && $(RUNENV) mono $(XUNIT) tests/bin/OSMgrabber.Tests.dll -parallel none -noappdomain

run: all
	$(RUNENV) mono stubs/bin/OSMbrowser.exe "https://www.openstreetmap.org/#map=15/52.52000/13.40500" 600 0 &
	sleep 3; $(RUNENV) mono bin/OSMgrabber.exe

.PHONY: all test run
