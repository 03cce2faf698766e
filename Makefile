# Builds the stand-ins of stubs/ and the program; `make test` runs the tests under Xvfb,
# `make start` starts the stand-in server and then the program on $DISPLAY.
OUT = src/bin/Debug/net48
SERVER = stubs/server/bin/Debug/net48/EcsServer.exe
NATIVE = stubs/kernel32/libkernel32.so stubs/abcvs/libAbcvs.so
PORT ?= 18080
export MONO_IOMAP = all
export LD_LIBRARY_PATH := $(CURDIR)/stubs/kernel32:$(CURDIR)/stubs/abcvs
# The signing key that the stand-in library signs with and the stand-in server checks.
export ABCVS_SECRET_KEY ?= stand-in-secret-key

build: $(NATIVE)
	dotnet build stubs/server/EcsServer.vbproj
	dotnet build src/AmazonSearchNet.vbproj

stubs/kernel32/libkernel32.so: stubs/kernel32/kernel32.c
	gcc -shared -fPIC -O2 -Wall -o $@ $<

stubs/abcvs/libAbcvs.so: stubs/abcvs/abcvs.c
	gcc -shared -fPIC -O2 -Wall -o $@ $< -lcrypto

test: build
	xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests/AmazonSearchNet.Tests $(TESTFLAGS)

start: build
	mono $(SERVER) $(PORT) & trap "kill $$!" EXIT; sleep 1; \
	http_proxy=http://127.0.0.1:$(PORT) mono $(OUT)/AmazonSearchNet.exe

.PHONY: build test start
