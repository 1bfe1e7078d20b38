' Builds the application's whole navigation tree in one pass as four NavGroup objects. Each group
' holds NavItems whose NavHandler arrays mix NavEntry lists of widget controls with standalone
' page objects. Every title, description and icon name comes from an EncodedStringTable read, and
' every icon from ResourceImages.LoadIconResource. Widget controls come from NavControlFactory,
' either one per widget instance or in bulk from ControlCatalog sets. Between groups, BuildGroups
' pushes rising values to the splash form's progress bar, so the build expects that form to be
' reachable while it runs. A module-level SharedState instance is also kept in State, and
' BuildGroups neither reads nor writes it.
Imports App.Resources

Namespace Navigation
    ''' <summary>
    ''' A VB Module, so State and BuildGroups are shared members, with one copy per application
    ''' domain, called without creating an instance. The module has no access modifier, so it is
    ''' Friend, and its Public members can be reached only from inside this assembly.
    ''' </summary>
    Module NavigationBuilder

        ''' <summary>
        ''' Created by the module's field initializer before the module's members are first used, so
        ''' it exists even if BuildGroups never runs. It is a Public mutable field, so any code in
        ''' the assembly can replace the instance. Code still holding the earlier reference would
        ''' then work with a different object from the one NavigationBuilder.State returns.
        ''' </summary>
        Public State As SharedState = New SharedState()

        ''' <summary>
        ''' Returns a new four-element array on each call, ordered group1 to group4, holding 9, 8, 6
        ''' and 10 items. VB evaluates every constructor argument before the constructor runs, so
        ''' each group's tree is created eagerly here: innermost widgets and icon loads first, the
        ''' NavGroup last, and nothing waits until a page is opened. A second call repeats all of
        ''' this, builds a separate set of objects and drives the splash bar from 30 again. An
        ''' exception from any string read, icon load or widget constructor escapes the method, and
        ''' then no groups are returned at all.
        ''' </summary>
        Public Function BuildGroups() As NavGroup()
            ' Reported before any string is read or any object is built, so the bar moves before
            ' anything exists. Across the method the values go 30, 45, 50, 70, 96 and 100, and
            ' each one after 30 is reported only once the group before it is finished. Keep them
            ' increasing if a group is added or moved. If building fails partway, the splash form
            ' stays at the last value reached. For example, if group3 throws, the bar remains at
            ' 70.
            SplashScreen.SplashForm.SetProgressValue(30)

            ' Each group1 item has exactly one NavHandler, a standalone page object, and no
            ' NavEntry lists. Items three, five, six, eight and nine use the overload with the
            ' extra True argument, and the other four use the three-argument overload. Adding or
            ' removing that argument therefore switches which NavItem constructor is called. The
            ' sixth item's description comes from ReadTextAt8014Len124 rather than a numbered
            ' ReadText method, so a search through the numbered reads will not find it.
            Dim group1 As New NavGroup(EncodedStringTable.ReadText01(), EncodedStringTable.ReadText02(), New NavItem() {
                New NavItem(EncodedStringTable.ReadText03(), EncodedStringTable.ReadText04(), New NavHandler() {New Group1Item1Page1()}),
                New NavItem(EncodedStringTable.ReadText05(), EncodedStringTable.ReadText06(), New NavHandler() {New Group1Item2Page1()}),
                New NavItem(EncodedStringTable.ReadText07(), EncodedStringTable.ReadText08(), True, New NavHandler() {New Group1Item3Page1()}),
                New NavItem(EncodedStringTable.ReadText09(), EncodedStringTable.ReadText10(), New NavHandler() {New Group1Item4Page1()}),
                New NavItem(EncodedStringTable.ReadText11(), EncodedStringTable.ReadText12(), True, New NavHandler() {New Group1Item5Page1()}),
                New NavItem(EncodedStringTable.ReadText13(), EncodedStringTable.ReadTextAt8014Len124(), True, New NavHandler() {New Group1Item6Page1()}),
                New NavItem(EncodedStringTable.ReadText14(), EncodedStringTable.ReadText15(), New NavHandler() {New Group1Item7Page1()}),
                New NavItem(EncodedStringTable.ReadText16(), EncodedStringTable.ReadText17(), True, New NavHandler() {New Group1Item8Page1()}),
                New NavItem(EncodedStringTable.ReadText18(), EncodedStringTable.ReadText19(), True, New NavHandler() {New Group1Item9Page1()})
            })

            ' group1 is fully built at this point, including its nine items and their pages.
            SplashScreen.SplashForm.SetProgressValue(45)

            ' Runs right after the 45 call with no work in between, so the bar jumps from 45 to 50
            ' at once. The group2 build then runs while the bar shows 50, and its completion is
            ' reported as 70, a span of 20 points. Group3 later spans 70 to 96, which is 26
            ' points.
            SplashScreen.SplashForm.SetProgressValue(50)

            ' Both NavHandler kinds are mixed here. The first item holds five NavEntry objects,
            ' with the page Group2Item1Page5 placed as the fifth of its six handlers. Group2Item2
            ' goes straight into the item array without passing through a NavItem constructor.
            ' Four entries of the first item name the same icon, ReadText24, and LoadIconResource
            ' runs once per entry; the sixth entry uses ReadText29. ReadText22 titles both the
            ' first item and the last entry of the ReadText44 item. ReadText37 titles both an item
            ' and its only entry, so editing either text changes two places.
            Dim group2 As New NavGroup(EncodedStringTable.ReadText20(), EncodedStringTable.ReadText21(), New NavItem() {
                New NavItem(EncodedStringTable.ReadText22(), EncodedStringTable.ReadTextAt7466Len0(), True, New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText23(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText24()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item1Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group2Item1Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group2Item1Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group2Item1Entry1Widget4())
                    }),
                    New NavEntry(EncodedStringTable.ReadText25(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText24()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item1Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group2Item1Entry2Widget2()),
                        NavControlFactory.CreateControl(New Group2Item1Entry2Widget3()),
                        NavControlFactory.CreateControl(New Group2Item1Entry2Widget4()),
                        NavControlFactory.CreateControl(New Group2Item1Entry2Widget5())
                    }),
                    New NavEntry(EncodedStringTable.ReadText26(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText24()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item1Entry3Widget1()),
                        NavControlFactory.CreateControl(New Group2Item1Entry3Widget2()),
                        NavControlFactory.CreateControl(New Group2Item1Entry3Widget3()),
                        NavControlFactory.CreateControl(New Group2Item1Entry3Widget4())
                    }),
                    New NavEntry(EncodedStringTable.ReadText27(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText24()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item1Entry4Widget1()),
                        NavControlFactory.CreateControl(New Group2Item1Entry4Widget2()),
                        NavControlFactory.CreateControl(New Group2Item1Entry4Widget3()),
                        NavControlFactory.CreateControl(New Group2Item1Entry4Widget4()),
                        NavControlFactory.CreateControl(New Group2Item1Entry4Widget5())
                    }),
                    New Group2Item1Page5(),
                    New NavEntry(EncodedStringTable.ReadText28(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText29()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item1Entry6Widget1()),
                        NavControlFactory.CreateControl(New Group2Item1Entry6Widget2()),
                        NavControlFactory.CreateControl(New Group2Item1Entry6Widget3()),
                        NavControlFactory.CreateControl(New Group2Item1Entry6Widget4())
                    })
                }),
                New Group2Item2(),
                New NavItem(EncodedStringTable.ReadText30(), EncodedStringTable.ReadTextAt7466Len0(), True, New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText31(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText32()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item3Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group2Item3Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group2Item3Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group2Item3Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group2Item3Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group2Item3Entry1Widget6()),
                        NavControlFactory.CreateControl(New Group2Item3Entry1Widget7()),
                        NavControlFactory.CreateControl(New Group2Item3Entry1Widget8())
                    }),
                    New NavEntry(EncodedStringTable.ReadText33(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText34()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget2()),
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget3()),
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget4()),
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget5()),
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget6()),
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget7()),
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget8()),
                        NavControlFactory.CreateControl(New Group2Item3Entry2Widget9())
                    }),
                    New NavEntry(EncodedStringTable.ReadText35(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText34()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item3Entry3Widget1()),
                        NavControlFactory.CreateControl(New Group2Item3Entry3Widget2()),
                        NavControlFactory.CreateControl(New Group2Item3Entry3Widget3())
                    }),
                    New NavEntry(EncodedStringTable.ReadText36(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText34()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item3Entry4Widget1()),
                        NavControlFactory.CreateControl(New Group2Item3Entry4Widget2()),
                        NavControlFactory.CreateControl(New Group2Item3Entry4Widget3()),
                        NavControlFactory.CreateControl(New Group2Item3Entry4Widget4())
                    })
                }),
                New NavItem(EncodedStringTable.ReadText37(), EncodedStringTable.ReadTextAt7466Len0(), New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText37(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText38()), New Control() {
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget6()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget7()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget8()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget9()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget10()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget11()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget12()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget13()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget14()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget15()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget16()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget17()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget18()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget19()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget20()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget21()),
                        NavControlFactory.CreateControl(New Group2Item4Entry1Widget22())
                    })
                }),
                New NavItem(EncodedStringTable.ReadText39(), EncodedStringTable.ReadTextAt7466Len0(), New NavHandler() {New Group2Item5Page1()}),
                New NavItem(EncodedStringTable.ReadText40(), EncodedStringTable.ReadTextAt7466Len0(), New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText41(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText42()), NavControlFactory.CreateControls(ControlCatalog.GetControlSet1())),
                    New NavEntry(EncodedStringTable.ReadText43(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText42()), NavControlFactory.CreateControls(ControlCatalog.GetControlSet2()))
                }),
                New NavItem(EncodedStringTable.ReadText44(), EncodedStringTable.ReadTextAt7466Len0(), New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadTextAt4838Len22(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText45()), NavControlFactory.CreateControls(ControlCatalog.GetControlSet3())),
                    New NavEntry(EncodedStringTable.ReadText46(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText45()), NavControlFactory.CreateControls(ControlCatalog.GetControlSet4())),
                    New NavEntry(EncodedStringTable.ReadText22(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText42()), NavControlFactory.CreateControls(ControlCatalog.GetControlSet5()))
                }),
                New NavItem(EncodedStringTable.ReadText47(), EncodedStringTable.ReadText48(), True, New NavHandler() {New Group2Item8Page1()})
            })

            ' group2 is complete here. The entries under the ReadText40 and ReadText44 items get
            ' their widgets from ControlCatalog sets through CreateControls, so ControlCatalog
            ' defines their contents rather than this table.
            SplashScreen.SplashForm.SetProgressValue(70)

            ' ReadText07 titles an item here and the third item of group1. ReadText61 is also
            ' the description of the last item in group4. A change to either text shows up in
            ' both groups.
            Dim group3 As New NavGroup(EncodedStringTable.ReadText49(), EncodedStringTable.ReadText50(), New NavItem() {
                New NavItem(EncodedStringTable.ReadText51(), EncodedStringTable.ReadTextAt7466Len0(), New NavHandler() {New Group3Item1Page1(), New Group3Item1Page2()}),
                New NavItem(EncodedStringTable.ReadText52(), EncodedStringTable.ReadTextAt7466Len0(), True, New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText53(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText54()), New Control() {
                        NavControlFactory.CreateControl(New Group3Item2Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group3Item2Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group3Item2Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group3Item2Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group3Item2Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group3Item2Entry1Widget6())
                    }),
                    New NavEntry(EncodedStringTable.ReadText55(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText54()), New Control() {
                        NavControlFactory.CreateControl(New Group3Item2Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group3Item2Entry2Widget2(), 200),
                        NavControlFactory.CreateControl(New Group3Item2Entry2Widget3(), 200),
                        NavControlFactory.CreateControl(New Group3Item2Entry2Widget4(), 200)
                    })
                }),
                New NavItem(EncodedStringTable.ReadText56(), EncodedStringTable.ReadTextAt7466Len0(), True, New NavHandler() {New Group3Item3Page1(), New Group3Item3Page2()}),
                New NavItem(EncodedStringTable.ReadText57(), EncodedStringTable.ReadTextAt7466Len0(), True, New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText58(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText59()), New Control() {
                        NavControlFactory.CreateControl(New Group3Item4Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group3Item4Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group3Item4Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group3Item4Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group3Item4Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group3Item4Entry1Widget6())
                    })
                }),
                New NavItem(EncodedStringTable.ReadText07(), EncodedStringTable.ReadTextAt7466Len0(), New NavHandler() {New Group3Item5Page1()}),
                New NavItem(EncodedStringTable.ReadText60(), EncodedStringTable.ReadText61(), True, New NavHandler() {New Group3Item6Page1()})
            })

            ' group3 is fully built at this point. Its first and third items each carry two page
            ' objects instead of one.
            SplashScreen.SplashForm.SetProgressValue(96)

            ' The largest group, with ten items, is built while the splash bar still shows 96,
            ' because 100 is set only afterwards. ReadText65 titles the first entry of items one,
            ' four and five, and ReadText74 titles both the third item and its first entry. The
            ' first item's third entry uses the NavEntry overload with an extra 1. Its second
            ' widget, like widgets two to four of Group3Item2Entry2 in group3, goes through the
            ' CreateControl overload that takes 200. Item six ends with the standalone
            ' Group4Item6Page3 after two NavEntry lists, and each of the last three items holds
            ' one page, titled by ReadTextAt methods.
            Dim group4 As New NavGroup(EncodedStringTable.ReadText62(), EncodedStringTable.ReadText63(), New NavItem() {
                New NavItem(EncodedStringTable.ReadText64(), EncodedStringTable.ReadTextAt7466Len0(), New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText65(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText66()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget6()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget7()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget8()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget9()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget10()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget11()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget12()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget13()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget14()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget15()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget16()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget17()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget18()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget19()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget20()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget21()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget22()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget23()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget24()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget25()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget26()),
                        NavControlFactory.CreateControl(New Group4Item1Entry1Widget27())
                    }),
                    New NavEntry(EncodedStringTable.ReadText67(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText66()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item1Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group4Item1Entry2Widget2()),
                        NavControlFactory.CreateControl(New Group4Item1Entry2Widget3()),
                        NavControlFactory.CreateControl(New Group4Item1Entry2Widget4()),
                        NavControlFactory.CreateControl(New Group4Item1Entry2Widget5())
                    }),
                    New NavEntry(EncodedStringTable.ReadText68(), 1, ResourceImages.LoadIconResource(EncodedStringTable.ReadText66()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item1Entry3Widget1()),
                        NavControlFactory.CreateControl(New Group4Item1Entry3Widget2(), 200)
                    })
                }),
                New NavItem(EncodedStringTable.ReadText69(), EncodedStringTable.ReadTextAt7466Len0(), True, New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText70(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText71()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget6()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget7()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget8()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget9()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget10()),
                        NavControlFactory.CreateControl(New Group4Item2Entry1Widget11())
                    }),
                    New NavEntry(EncodedStringTable.ReadText72(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText71()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item2Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group4Item2Entry2Widget2()),
                        NavControlFactory.CreateControl(New Group4Item2Entry2Widget3()),
                        NavControlFactory.CreateControl(New Group4Item2Entry2Widget4()),
                        NavControlFactory.CreateControl(New Group4Item2Entry2Widget5()),
                        NavControlFactory.CreateControl(New Group4Item2Entry2Widget6()),
                        NavControlFactory.CreateControl(New Group4Item2Entry2Widget7()),
                        NavControlFactory.CreateControl(New Group4Item2Entry2Widget8())
                    }),
                    New NavEntry(EncodedStringTable.ReadText73(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText71()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget1()),
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget2()),
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget3()),
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget4()),
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget5()),
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget6()),
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget7()),
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget8()),
                        NavControlFactory.CreateControl(New Group4Item2Entry3Widget9())
                    })
                }),
                New NavItem(EncodedStringTable.ReadText74(), EncodedStringTable.ReadTextAt7466Len0(), New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText74(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText75()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget6()),
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget7()),
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget8()),
                        NavControlFactory.CreateControl(New Group4Item3Entry1Widget9())
                    }),
                    New NavEntry(EncodedStringTable.ReadText76(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText75()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item3Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group4Item3Entry2Widget2()),
                        NavControlFactory.CreateControl(New Group4Item3Entry2Widget3()),
                        NavControlFactory.CreateControl(New Group4Item3Entry2Widget4()),
                        NavControlFactory.CreateControl(New Group4Item3Entry2Widget5()),
                        NavControlFactory.CreateControl(New Group4Item3Entry2Widget6())
                    })
                }),
                New NavItem(EncodedStringTable.ReadText77(), EncodedStringTable.ReadText78(), New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText65(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText79()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget6()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget7()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget8()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget9()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget10()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget11()),
                        NavControlFactory.CreateControl(New Group4Item4Entry1Widget12())
                    }),
                    New NavEntry(EncodedStringTable.ReadText80(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText81()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item4Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group4Item4Entry2Widget2()),
                        NavControlFactory.CreateControl(New Group4Item4Entry2Widget3()),
                        NavControlFactory.CreateControl(New Group4Item4Entry2Widget4()),
                        NavControlFactory.CreateControl(New Group4Item4Entry2Widget5()),
                        NavControlFactory.CreateControl(New Group4Item4Entry2Widget6())
                    }),
                    New NavEntry(EncodedStringTable.ReadText82(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText81()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item4Entry3Widget1()),
                        NavControlFactory.CreateControl(New Group4Item4Entry3Widget2()),
                        NavControlFactory.CreateControl(New Group4Item4Entry3Widget3())
                    })
                }),
                New NavItem(EncodedStringTable.ReadText83(), EncodedStringTable.ReadTextAt7466Len0(), True, New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText65(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText81()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item5Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group4Item5Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group4Item5Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group4Item5Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group4Item5Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group4Item5Entry1Widget6())
                    })
                }),
                New NavItem(EncodedStringTable.ReadText84(), EncodedStringTable.ReadText85(), True, New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText86(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText87()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget6()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget7()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget8()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget9()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget10()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget11()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget12()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget13()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget14()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget15()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget16()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget17()),
                        NavControlFactory.CreateControl(New Group4Item6Entry1Widget18())
                    }),
                    New NavEntry(EncodedStringTable.ReadText88(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText87()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget2()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget3()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget4()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget5()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget6()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget7()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget8()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget9()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget10()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget11()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget12()),
                        NavControlFactory.CreateControl(New Group4Item6Entry2Widget13())
                    }),
                    New Group4Item6Page3()
                }),
                New NavItem(EncodedStringTable.ReadText89(), EncodedStringTable.ReadText90(), True, New NavHandler() {
                    New NavEntry(EncodedStringTable.ReadText91(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText92()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget1()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget2()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget3()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget4()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget5()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget6()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget7()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget8()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget9()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget10()),
                        NavControlFactory.CreateControl(New Group4Item7Entry1Widget11())
                    }),
                    New NavEntry(EncodedStringTable.ReadTextAt4754Len30(), ResourceImages.LoadIconResource(EncodedStringTable.ReadText92()), New Control() {
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget1()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget2()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget3()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget4()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget5()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget6()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget7()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget8()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget9()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget10()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget11()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget12()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget13()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget14()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget15()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget16()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget17()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget18()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget19()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget20()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget21()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget22()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget23()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget24()),
                        NavControlFactory.CreateControl(New Group4Item7Entry2Widget25())
                    })
                }),
                New NavItem(EncodedStringTable.ReadTextAt4238Len32(), EncodedStringTable.ReadTextAt3698Len74(), True, New NavHandler() {New Group4Item8Page1()}),
                New NavItem(EncodedStringTable.ReadTextAt7548Len32(), EncodedStringTable.ReadTextAt2170Len58(), True, New NavHandler() {New Group4Item9Page1()}),
                New NavItem(EncodedStringTable.ReadTextAt1264Len24(), EncodedStringTable.ReadText61(), True, New NavHandler() {New Group4Item10Page1()})
            })

            ' Reported only after group4 exists, so 100 means all four groups have been
            ' built, though the array has not yet been returned.
            SplashScreen.SplashForm.SetProgressValue(100)

            ' The order of this array is the only place the four groups are positioned relative to
            ' one another, so reordering these names reorders the result for any caller that reads
            ' it by index. Each element is the instance built earlier in this same call, and the
            ' module keeps no reference to any of them once the array is returned.
            Return New NavGroup() {group1, group2, group3, group4}
        End Function

    End Module
End Namespace
