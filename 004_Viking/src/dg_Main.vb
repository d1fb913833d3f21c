' Puts the form's elements into one fixed arrangement, unless Programma.Opzioni.adu equals
' ci.cj.Demo, in which case it hands over to bks. The only routine, bjr, reads that value once. On
' the non-Demo path it calls bil before writing any property, then enables four elements and gives
' more than four hundred others a literal True or False for Visible. Every write is a constant, so
' the result does not depend on what the elements showed before the call. Because the writes come
' after bil, they win over any Enabled or Visible value bil gives the same elements, while the
' Demo path returns before touching any of them.
Partial Public Class FinestraPrincipale
	Inherits Form

#Region "Global Variables"
#End Region

#Region "Sub & Function"

	''' <summary>
	''' Returns nothing; its only effects are the property writes below and whatever bks or bil do.
	''' Calling it again on the non-Demo path leaves every Enabled and Visible value listed here as
	''' the first call did, since no write depends on a prior value. It changes WinForms elements,
	''' so it must run on the thread that created the form.
	''' </summary>
	Private Sub bjr()

		' This is the routine's only branch, so any adu value other than ci.cj.Demo falls through
		' to the full setup. When it is Demo, nothing below is enabled, shown or hidden, and those
		' elements keep their state from the designer or from an earlier call.
		If Programma.Opzioni.adu = ci.cj.Demo Then
			' On the Demo path, the visible result comes from bks alone, not from the list that
			' follows.
			bks()
			' Without this early exit, bks would be followed by bil and every assignment below,
			' and the Demo path would end in the same element state as any other value of adu.
			Exit Sub
		End If

		' Runs ahead of every property write in the routine. If it sets Enabled or Visible on any
		' element named below, the literal given here replaces that value; moving this call after
		' the list would let its values win instead.
		bil()

		' Four elements are switched on, and the routine never sets Enabled to False, so it cannot
		' undo an enable made earlier. In WinForms an element whose parent is disabled stays
		' unusable even with Enabled set to True here.
		__nbe1a0043d0395e2cc8b25e8a.Enabled = True
		__neb999c5780fbb1ed21da39e8.Enabled = True
		__nf4d5863ad6558bcd100b308d.Enabled = True
		__nfa8db45fc5a018b9bf3281eb.Enabled = True


		' From here to the end each line writes a literal Visible value. Of these thirteen
		' elements only the tenth is shown. In WinForms, assigning True does not put an element on
		' screen while its parent is hidden: Visible then reads False until the parent is visible,
		' so a True anywhere in this list can be masked by a False written to a container.
		__n8c8246e0cfedc68ce20f93f9.Visible = False
		__n055f84d48dd091f26c860962.Visible = False
		__nf2ada3cf6f1df5d4565d5a3d.Visible = False
		__nf87dd393829d3a1a64cd1bc0.Visible = False
		__n36226f71c65ff9b873816cc9.Visible = False
		__n35c9b28526bfd1126dfc1c83.Visible = False
		__n111ad5c129b8df2ef394febb.Visible = False
		__nb44527edd3b7547b2ddc2a83.Visible = False
		__nbd25b027f8f20ac352e830e5.Visible = False
		__n55019d64c686e58403d6cd88.Visible = True
		__n5b7e74c95acad547a7819935.Visible = False
		__nbf13cf871875e8af0677af8b.Visible = False
		__nff3d050d0fe44080b9621c9f.Visible = False


		' Twenty-eight elements. The first four are hidden, and the remaining twenty-four follow a
		' cycle of shown, shown, hidden that repeats eight times and ends on a hidden one. An edit
		' made by position is easiest to check against that cycle.
		__n7a125fced96dbbf6bbdd616b.Visible = False
		__n14001c4d27e884fd92536932.Visible = False
		__nbda29046be76996fe2e119c9.Visible = False
		__nf3b5425a8792bc3901042007.Visible = False
		__nf1d0cdc0ccc33429a4f6d383.Visible = True
		__n2e54ea7405ebb2d7d20f712e.Visible = True
		__nb76a2926e7a1a22512aef427.Visible = False
		__n912574fccbb5ab47ebdc38e4.Visible = True
		__n926f4e81f30c5a0611219897.Visible = True
		__ne9cef59573b5841f144d571c.Visible = False
		__n10a378d339794d571ec3a05d.Visible = True
		__nbf611e2f7d6e3f58134e0102.Visible = True
		__n813eefd819f5b748dd1c6bad.Visible = False
		__n9262fd56fb89d2ad1af2615a.Visible = True
		__n272a281f9aa647d5dac77b7f.Visible = True
		__n65bbefd97fa75ce593dc7db1.Visible = False
		__n391fcb1eb6ef2f0235f48452.Visible = True
		__n084bdad69cc9cf9b55ac211a.Visible = True
		__n0e531543580343617e7b9867.Visible = False
		__n400acf66bae15e0372a84807.Visible = True
		__nc9cf8aea3fc5a9597ea8ecc4.Visible = True
		__n637c351884dbdef31d3d19a1.Visible = False
		__n2eb62a504093d7b460030c2b.Visible = True
		__n9bded190da0a150468d8ac96.Visible = True
		__nb1af429b548c0a09abaa7a07.Visible = False
		__nfb2bb19ccabfd8e27e8e5944.Visible = True
		__n2b128c0ec9fc60f418cad187.Visible = True
		__nd0892aa9b06045132bd76596.Visible = False


		' Thirty-four elements. The first twenty-four are hidden, then the shown, shown, hidden
		' cycle runs three times and stops after one more shown element. The next group carries on
		' where this one stops, with shown, hidden, shown, shown.
		__n5166a1e54eac10e105ed1848.Visible = False
		__nce9d5f2e305c3826292c846c.Visible = False
		__n495318b5e1e76692d4e40b9d.Visible = False
		__n15df39966054a4422899a925.Visible = False
		__n3fd01119fc0f934dcb5e1101.Visible = False
		__n0a56549c119770fa10d77c8e.Visible = False
		__nd985083a4ac34a98ce9ba3c2.Visible = False
		__nfe31f88fbe813c6bfb1047a8.Visible = False
		__ne5c6bf1ad9299ed9cd00d5b5.Visible = False
		__n3b2b7ebe4e8544a9a592a4ba.Visible = False
		__nf266e7db30b87641e4a9b341.Visible = False
		__n7754aa66adbc6d636160b074.Visible = False
		__n57f6588d7606b7fa299cab25.Visible = False
		__n966d7af42cd52902b53c62f9.Visible = False
		__n8c379b028811564910cb4d57.Visible = False
		__n77bcf9fa545dbb5bcf8212f7.Visible = False
		__nf3914b49f38b41d026a0b525.Visible = False
		__n78ac5c6a32e5183f1b726e69.Visible = False
		__nf91e802481d6474064a3c20b.Visible = False
		__n5e9ff11499aaa433ab2f77a4.Visible = False
		__na440846f7c54702d9eefd217.Visible = False
		__n8cc9bd1f35045c3e76539d96.Visible = False
		__ne091f5397b2dea389e1a8471.Visible = False
		__nd8b825135a82cbaa52f59b9e.Visible = False
		__nb4a95e8b9eb2fccecdf74e2a.Visible = True
		__n677d669715e1c6bce9a3a3ac.Visible = True
		__nb71d23a667fcfe50034a0d77.Visible = False
		__n32864159e320617b3da0a8a0.Visible = True
		__n78b08abd47728566f1298d2c.Visible = True
		__n17c1337931afcc7e35924487.Visible = False
		__nb56130ff4bc82de74affdb3a.Visible = True
		__nb6ca6393a2deba748ded62d9.Visible = True
		__n94359e498670d711829e3ab6.Visible = False
		__n1e168e30a5e1a0da2c8371aa.Visible = True

		' Continues the cycle from the previous group, so read the two groups as one sequence when
		' matching values to elements.
		__n7654f62b7a587a7840855dcf.Visible = True
		__nd054b1eb89617e3988c7abbb.Visible = False
		__n27433e0bc1ee7b9d96609428.Visible = True
		__n07759abe0e372701ff95fccf.Visible = True


		' A run of twenty-six hidden elements with no exception.
		__ne6218494c3ff525c729eacf1.Visible = False
		__n480e20df60ac883af1a4a9ea.Visible = False
		__n31290e929e45656203487c1b.Visible = False
		__n35b65e229bdbaed126c66ad3.Visible = False
		__n016ab9285fc241fa68b19788.Visible = False
		__n0174a6fe90e584b221513317.Visible = False
		__ne3839a0e184bc741f402f64d.Visible = False
		__n632cb2d8d793dd7b98ccc744.Visible = False
		__ne30c2888cd3f337d330b51ee.Visible = False
		__ne1560a1134e66310590e1103.Visible = False
		__n97c6f48795d5497a7eba97b4.Visible = False
		__n061cbc1277a4b19d845a9ce0.Visible = False
		__nccec4dafd77b5d06110aeb24.Visible = False
		__n9a30dacd5f4155f6f9be6076.Visible = False
		__nb23ca4dad4c67eebcc79bf15.Visible = False
		__n1e44e5762b509535dfcf360f.Visible = False
		__na4042adac0a0359606ec955c.Visible = False
		__n410e53655cba04640de6b99c.Visible = False
		__n238f4fa9e178d2cca12522b9.Visible = False
		__nbece4b9b9ac9a787074d9b36.Visible = False
		__nd0fc304a717d301b66f6e30e.Visible = False
		__n957152efae46d4ac1042b8af.Visible = False
		__ne49ea1e0b45b2eeffcec3b95.Visible = False
		__n01c3d298136fec0eac3cb658.Visible = False
		__n0f7b2e4f5b0fb1dad04a76a0.Visible = False
		__nbf00a8dc02114dd95cb7e90e.Visible = False

		' Four shown elements between two runs of hidden ones.
		__nf7ac61662023f1bc60f8b15a.Visible = True
		__nef2e0b93b1760e035b88a7ae.Visible = True
		__n508b0fb01530809cf27f459d.Visible = True
		__n4b67e53c0e6862c08f8674cb.Visible = True

		' From here to the next shown group, forty-four elements are hidden across six groups. The
		' blank lines between the groups only separate the text and have no effect on the result.
		__n7aeb20bcef4c507acf8ed8c7.Visible = False
		__n67c6930ddf8c22ccb7e29ee2.Visible = False


		__nffcffdc60f74f4cdc2760fb5.Visible = False
		__n9bd4906bf6ae0e66e9433eaf.Visible = False
		__n169b82e073e6796f9f410276.Visible = False
		__n7da4d24c61d0c21116a1d9dd.Visible = False
		__n3a4fd806c21886a3a134959d.Visible = False

		__n28d37cb449c7f4e5a5d52bac.Visible = False
		__n3d4f0d4eeed3976ee674ae71.Visible = False
		__n0f9b1ab3e7c2fd40faa472bd.Visible = False
		__n0c2d98ac16f6297354b3ee24.Visible = False

		__n4452de12495049b1b21e2e09.Visible = False
		__n4313b1db6c1d213652900b78.Visible = False
		__n9c7b0177999ef1cbabf8d7f2.Visible = False
		__nc3f49a82c381ad3b17ed02bc.Visible = False
		__nc2ac0180afb4b9eff6648248.Visible = False

		__n2afe2d352785c2d9cf59e424.Visible = False
		__n4dd30f9e2e47d0cc39be5d16.Visible = False
		__n82bd4d3a7b0c040b0a15c67b.Visible = False
		__n1963a8695bd0c76386a9b561.Visible = False
		__n290bfe3c63eda2c02ffedb17.Visible = False
		__n9228eb89a2b158e65da3c2c9.Visible = False
		__nfb066173eb376784929cee52.Visible = False

		__nda484dafc248b04e1c16b61e.Visible = False
		__nc2b30a489d4deb2709fd0ac3.Visible = False
		__n6c624f1c053a9b1d5450cd79.Visible = False
		__n4facec81d70ba280cac80678.Visible = False
		__n43cec1a89332102a9c64adb3.Visible = False
		__n738b8c6e596f45c511774551.Visible = False
		__n8c711bd68aa99d68080b26d2.Visible = False
		__n690743663bf892e4da4d3dc0.Visible = False
		__n688326060d27989f9d86ca68.Visible = False
		__nf7723b40c3594c374a9fdafb.Visible = False
		__n9b842be3de9ffd1b6e32a170.Visible = False
		__n6aeeb78b5dba8f352a080e49.Visible = False
		__nfefb79d8665d244a5b6860ed.Visible = False
		__n7c127f1e09ba0381433465af.Visible = False
		__nd30e0b8c23e6aa00ee25b2c9.Visible = False
		__nea003ae36241ac561af6bd70.Visible = False
		__n00300f5e3fd07f507846a1eb.Visible = False
		__na04e39cbbc5dea1b20904086.Visible = False
		__na78c77bb41900e2f3c7a2811.Visible = False
		__na1db27455fc60c3a57604949.Visible = False
		__n9a8d06c4fd07dd29a48fdb66.Visible = False


		' Four shown elements, the only True values between the long hidden runs on either side.
		__n743626e629affb6a3c54c33c.Visible = True
		__n31d53f8f7dd9f9ba2a7a8c5e.Visible = True
		__ne017b21d0bb0102ab9e49b78.Visible = True
		__ncc544149822d4fe256f27d16.Visible = True


		' Thirty-six hidden elements spread over six groups, one of which holds a single element.
		__nba281f9f0fd601d97326d711.Visible = False
		__n051ed2c1b264a1993bf8a588.Visible = False
		__n399e03e8bf8bb440fca2ff15.Visible = False
		__n5022dcd0d5ae0df5f44d530c.Visible = False
		__nf166357e05127ac3e88807d7.Visible = False
		__n74ea93bf95cd099ad3b03e22.Visible = False
		__n4f625c69f46ffed6d93fc806.Visible = False
		__ne81475857c1d0e8403a3889f.Visible = False
		__n43f0305d1aebe2178a38af11.Visible = False

		__n6a73e81a5884259a5243f14d.Visible = False
		__n0ee68bcde26aef546691af60.Visible = False
		__ne36cb06873b1f6f50a65d950.Visible = False

		__n7ee7141e214c027c1bfee553.Visible = False
		__n27a7228e2dd41db1cb79758b.Visible = False
		__ndf0199ad4ca4d79d593a97a4.Visible = False

		__n708281fa6c3799f50c7ce980.Visible = False
		__naa20de4a10e35ff7b11624d7.Visible = False
		__nf1bb4858379841e96b08d523.Visible = False

		__n81365b74e63e7c7b124c2049.Visible = False

		' The largest group of that hidden run: seventeen elements, all set to False.
		__n316de5c21d1efff70799e45a.Visible = False
		__n40f847a11a31346710ff448d.Visible = False
		__n56a3cfda02356746c5a2b602.Visible = False
		__n5a0882255c966a3131406081.Visible = False
		__ne1f700a4242ae4c274ea2b4c.Visible = False
		__nb3f410e4e00ef5fe747e5d9e.Visible = False
		__n57f1eb7c03aee7a64acf1d27.Visible = False
		__n904bd9ada170ae53ef2b3824.Visible = False
		__n2d30b85afda3fa31d16eccf0.Visible = False
		__nb5a60dbf70b4130cdceedad7.Visible = False
		__n7855cae3fd90a3e3a630ad8b.Visible = False
		__nbc76503706c26ae4d09f268d.Visible = False
		__n8d0e59623f741a0565d2f602.Visible = False
		__nc6a53fe2466082c80b89ed68.Visible = False
		__n27043892f10d0ef7435dbb95.Visible = False
		__nd0b6ff17f3e24c1485ec2b9a.Visible = False
		__n68f258f9770b751ab944e05c.Visible = False


		' Five groups totalling thirty-five shown elements, the longest run of True values in the
		' routine.
		__n6059cae9d593a6cebbcfe33b.Visible = True
		__n5a93b7e69641e030ec9b3dbc.Visible = True
		__n8b28fd867634a3e377ed8258.Visible = True
		__nccf46633d6a37d11a6bbc113.Visible = True

		__n613870bd26c4b9a068137f34.Visible = True

		__ne47ce46cebaf90dff08bae5e.Visible = True
		__n0fcd56ff818f98c631129603.Visible = True
		__nb9ba923f538fdfc6daca55e8.Visible = True
		__n62223ec1ef517cfc28cc2684.Visible = True
		__n44a659973e702aa7006450a0.Visible = True
		__n8da047583bb38517c4516465.Visible = True
		__n2c02511d29ab706c19fb992c.Visible = True
		__n6acf0d4e14eb0d6d71167c84.Visible = True
		__nf7f24c686efb2ef7a6ebbb69.Visible = True
		__n103afa985b78c76011665c0b.Visible = True
		__n911af61d62936deefc729f47.Visible = True
		__na4b7e46177c8f3146320975d.Visible = True
		__nd1f2c20e5f8726852f52ecee.Visible = True
		__nd27400c6cfab07738be2372b.Visible = True
		__n0125eeb83d79427ba59eb520.Visible = True
		__n022539b4996d925b02407372.Visible = True
		__ncd0519a3fa89003ebd84f7bd.Visible = True
		__nf428e1bcd4ba6e42749f5019.Visible = True
		__nc23e1cfdcf23511a8d04b2f7.Visible = True
		__nf6e1fee19c3ef26c4e448e91.Visible = True
		__n07df8c2bfd70122db6ace5dd.Visible = True
		__n0f8873a87889d0672edea588.Visible = True

		__nfd4d67fd90567494f8d16ba0.Visible = True

		__n1e1248762c1d3278020eff4f.Visible = True
		__n150055a93869a2e1a72dfc7e.Visible = True
		__n90a00301f53c5285e8e04cf5.Visible = True
		__n68a5d785499909b06e3a3c82.Visible = True
		__n273ca5d0b71c68c6474c84b5.Visible = True
		__nfac5fb1424ed6fe5597b520e.Visible = True
		__ndbff28bee84d5b2f273c3598.Visible = True

		' Forty-eight hidden elements: fifteen groups made up only of hidden ones, plus the first
		' element of the group that starts with the single hidden entry further down.
		__nd41d2ace927889464758a5fe.Visible = False
		__n431282732819bb3363c97d6c.Visible = False
		__n570ef1b3e4a35b56e0e3488b.Visible = False
		__n3c081757b8cb29e19d0b39b8.Visible = False
		__n92ca2a2eabe36bd6ba80fa8a.Visible = False
		__n66be018a9bb6ea81af8e2ce6.Visible = False
		__nf4a3873c4769925289115b7d.Visible = False
		__n37ab4d9833786a097a99d04c.Visible = False

		__ned6521fba9aab1912807ca72.Visible = False

		__n4a6493791e058fea3dcaecb5.Visible = False

		__n10ae7bae1f40075821c6b329.Visible = False
		__nea5782a43ef92caedaa63997.Visible = False

		__n803951f2fcf359bfc23899a1.Visible = False
		__nc8df366558d38fe9abd82fa2.Visible = False

		__n23f498e5b7b6ebea25c7efec.Visible = False
		__nfeeb4f04f239cc1f68ef33d2.Visible = False
		__n8f6250098975fa128e736297.Visible = False
		__na71084a72739c70da4a6e117.Visible = False
		__nf3ab8ea996b6525b0e90efe7.Visible = False
		__nf47888e77135467eabd8c10b.Visible = False

		__nfb91961e122eec9851935058.Visible = False

		__n9e6e8fbf889735c8850fc4c9.Visible = False
		__naab0c014ba6cadb271ce76c5.Visible = False
		__n94581a6c15fc961de006821b.Visible = False
		__nae6b6688d877c04f8a46dcf6.Visible = False
		__n4eddcfd1e0dc9a95bb4acc41.Visible = False

		__nf38e20915402a4485aef4e2e.Visible = False

		__ne3d8570f379a14034a6ae830.Visible = False
		__na6ec549e8a969b033694b9e2.Visible = False

		__n55287e974b8c54834e12b510.Visible = False
		__nac34bcd5fa3a2136ebecd0c9.Visible = False
		__nfc5aae93c3d2b5077b4512e0.Visible = False
		__n36df49eb299d4bb88ecac718.Visible = False
		__n780ce1f3683e04763cb5ec31.Visible = False

		__ne75d01143e00d804aafb5b82.Visible = False
		__n95987df516186eaf567795dc.Visible = False
		__nb4b58109c4f3f34ccecc6ab9.Visible = False
		__nbd1d4e50911b6b9cd7f71469.Visible = False
		__nbfd2bb8dc84020feecc9d0f8.Visible = False

		__n2f3ab3d54c6fe812710ec73f.Visible = False
		__na8a1da5afd660f7aecdd5184.Visible = False
		__n016f09071350b26341e05567.Visible = False
		__nad6892f73cdd1daf429a9c1b.Visible = False
		__n84eb2348ce4c78651df49efd.Visible = False

		__nbb752a31126e8311c150e946.Visible = False

		__n2a188e0aba2c6ad0c201ecd3.Visible = False
		__n9f7cedd873a7ff757b2fabbd.Visible = False

		' This group opens with one hidden element and shows the twelve after it, so its first
		' entry belongs to the hidden run before it, not to the shown run that follows.
		__na8502a227d7e8d96b5568fca.Visible = False
		__n97c43b443f87001a855d53ba.Visible = True
		__n1d373a8ef610bc312889c881.Visible = True
		__n314a4c76db78754131a49761.Visible = True
		__n03ee41335dd58c5c3547b552.Visible = True
		__ncdf5f269789ed297fb1cc912.Visible = True
		__n5c36337d7e65dffe3a7f8bc5.Visible = True
		__n2ec4245ac6fdd10b51f6aca2.Visible = True
		__ncb077c28a15d8741c0153c43.Visible = True
		__n0d912bae4b8426987db9c23a.Visible = True
		__n97ca083163ac62726a6e29e0.Visible = True
		__n658843d907c2183b71e319cf.Visible = True
		__n7bcbd4be946655ba92eef81e.Visible = True

		' Twenty-two hidden elements, followed by five shown.
		__n3d5206f27357c41ce9acec4a.Visible = False
		__n2f36bd47759b9b3a7719983a.Visible = False
		__n8b50062fe4281ab8b0a366a5.Visible = False
		__nde513d5a33ba933601683243.Visible = False
		__n2c0307191c35eff013d93075.Visible = False
		__nd19872976fdafaadda9cfd37.Visible = False
		__n0c5f948eb4984fb21e7bcfe5.Visible = False
		__n81e51bc2c7dbcf75c9853b64.Visible = False
		__n32a9929ca3df6434b6bf466f.Visible = False
		__nae08139bcd50081f2a9f8a2e.Visible = False
		__nca2ad7aa6439ca1692a0ef7b.Visible = False
		__n8d58add86422f48d079d58b5.Visible = False
		__n59be4835bb2916aad0fa5fec.Visible = False
		__n1dd24324b7f2bf57609b76a9.Visible = False
		__n3ac8cb34513caf24792ebafa.Visible = False
		__n70cd80407d3a74630d68cb20.Visible = False
		__ne5b527df4bcb4b24301d84ad.Visible = False
		__n2328ca2cd9263be7b64b3b79.Visible = False
		__n5eee184e68a5f355ad02c568.Visible = False
		__n24431e8a47f3cc1af16f58d2.Visible = False
		__n8a7af87ebc1192ef9d5b62e2.Visible = False
		__ncd40c7dcefd156cc28b2b3e2.Visible = False

		__n79a4a5b59344fe8ee3a6f0ec.Visible = True
		__nc3a25da66008fc84c2581c36.Visible = True
		__na01351e82088f22380147768.Visible = True
		__n1828ea5aeafeb8e888bdd136.Visible = True
		__n7cdf347e5a4d1d96258bd83c.Visible = True

		' Forty-four hidden elements in a single group, the same count as the hidden run between
		' the two earlier shown groups of four.
		__n2b021ecabb220b0205e86538.Visible = False
		__nac350e2eb50d9cb37e591c29.Visible = False
		__n3707d726d3b0ba516656ea54.Visible = False
		__nac6a0cadd93abba741333217.Visible = False
		__n47615a8b521baf1cd0bb4854.Visible = False
		__n2dc241071fe702f17b3e4d42.Visible = False
		__ncc364769c984edc06b64a82d.Visible = False
		__n938cbc4136264639b3b1c2a5.Visible = False
		__na1a6fa2ef784479e36b4556a.Visible = False
		__nc9d7462a2142868ecfc8f3d0.Visible = False
		__n632748f90e5ca6740277c716.Visible = False
		__ndd63c3f887766d43ece30333.Visible = False
		__nd27d31f6c54281df9e81a95f.Visible = False
		__n47800be8ebeafd3d47914dbd.Visible = False
		__n68245cf74bb3120ddf71add1.Visible = False
		__nf0694486e1489a718773a5af.Visible = False
		__n36ba067791468adf1cf60abd.Visible = False
		__n0a00b8bbb7477a0a1b7345ac.Visible = False
		__n501196d447bdcf53c80454e5.Visible = False
		__nd1705a67ba38472e68dc9d9a.Visible = False
		__n712e15f41b4cf8a4d3650a0c.Visible = False
		__nc2c9bc39c0db3f3e59688172.Visible = False
		__nd9da7b2b50ac1e69db9e6328.Visible = False
		__n343bc5c33609a7a8c73f0d67.Visible = False
		__na676a2bd2488e4a2a0661f2d.Visible = False
		__n8cf8d517a734c75de98caa7f.Visible = False
		__n2156d648536236ed5f4d50f2.Visible = False
		__n6654049f6f8eddd2ad663823.Visible = False
		__neecaaef64f88fd4596febcfe.Visible = False
		__ne9570b1021c29cab76501cfd.Visible = False
		__n256bc6ccc52e26296bc7f24f.Visible = False
		__n90cbc61142ee1f3b1bfad3f7.Visible = False
		__n9d6a0885648ca3472a923fb5.Visible = False
		__n618087dc13c5eb1e1ca5b8e0.Visible = False
		__nd1623c895b6cb1e342eb1c90.Visible = False
		__n006563e1a8b84268649c48cf.Visible = False
		__nb3076d6616b1761339661ea0.Visible = False
		__n80121b8bf671dba88c76ad50.Visible = False
		__n86d43c63b31a1bace2ee725a.Visible = False
		__n8aecc2535bf6a79cdc639fa2.Visible = False
		__n805d373d3953c4ae1c6c5559.Visible = False
		__n0fdf5d79ee2a19ad02b02f7c.Visible = False
		__n301bd8aa4b90d04f342ccc2a.Visible = False
		__n3fdd0ce42400c04eb1f906db.Visible = False

		' Thirteen shown elements.
		__nf57324e7cef2d974541c8b17.Visible = True
		__n2f297dcddc7a851d64860884.Visible = True
		__nc5794e04480e322652de03a4.Visible = True
		__n30a606a3a06219e821bd3777.Visible = True
		__n64ab14348f73479396beb009.Visible = True
		__nc335077cb0877ae45968ec0f.Visible = True
		__n640f8a8f1680c4c15182e67e.Visible = True
		__n54dd704a09ec1b51f4f084e2.Visible = True
		__n5ebf505b70b801ad5e583f54.Visible = True
		__ncc798611f6a113f17349b876.Visible = True
		__nb82b62f20d7c136ed0477f38.Visible = True
		__n69e54f65f0801af14595fdc1.Visible = True
		__n89c120b061d388b0d3f8ae09.Visible = True


		' Another twenty-two hidden elements followed by a short shown group, the same shape as
		' the earlier run of twenty-two hidden followed by five shown.
		__n3606c3867609ad807f37d3ac.Visible = False
		__n3d19c9c32ce3e39b521e66a7.Visible = False
		__nba34586edcd9f8340e7327f9.Visible = False
		__n4f3a0fdb5abd7f40c054cce2.Visible = False
		__n13dc0ee07659558f2c94aed2.Visible = False
		__nb3c932d1542e906f50200423.Visible = False
		__n0f5d637998e01c56ac9d4994.Visible = False
		__n38c7e2184b1084a4da4be79d.Visible = False
		__nca3909fbec8d31b45631b5c5.Visible = False
		__naa0c11a47da385745e2d1891.Visible = False
		__nc385b834eea17a940271b28d.Visible = False
		__nd26bd798baf38771342c1b3c.Visible = False
		__nd93cfbfda78aca459ce4f2c1.Visible = False
		__n4361c3817225cae59d34be0c.Visible = False
		__n32dab27ac5f255c1d8d54af5.Visible = False
		__nb21103c5cdda340a1f9c4bba.Visible = False
		__n151cfdf59501ec1c09de2109.Visible = False
		__n840bdb5857eb573c01400137.Visible = False
		__n7a9e7d18db2aa45164a033d7.Visible = False
		__n8adce4157aa383af90b0d436.Visible = False
		__nf0636b169208a14480ee54c6.Visible = False
		__nbca51e85b211d8aa8ece211c.Visible = False

		' Six shown elements; these are the last True values the routine writes.
		__n939f1635fde83dcdce152bf7.Visible = True
		__n40cc5e53af00240fec9f6025.Visible = True
		__n4d17b11631a54ab4437dff28.Visible = True
		__n73a2e75fd8f70c9b590a1c15.Visible = True
		__ne4d98819e93440df5a60e3ba.Visible = True
		__n6aca0e7fbf3bdb7ad2b03d0b.Visible = True

		' From here to the end every element is hidden: sixty-five across five groups. Like the
		' twenty-two-element runs before it, this group is followed by more hidden groups, not by
		' a shown one.
		__nfa80358ca62ba1a8c0f29015.Visible = False
		__n45509eab4a160e8309256041.Visible = False
		__na0cd186fa4f6ac3fecd71340.Visible = False
		__n85ce1a82ecb37db381cfaf3a.Visible = False
		__nbb843f711dcd241d559d94da.Visible = False
		__n2bf11da488b64df8cf9f46aa.Visible = False
		__n62ef7e949dc6d284ef8fbfc5.Visible = False
		__nac59dfa0cb62ea29bfdf2329.Visible = False
		__n5f2e10785b6030d4f0147226.Visible = False
		__n15467d50d5e7b6233a0b4250.Visible = False
		__n9157df6345b20628fa674853.Visible = False
		__ncbda8cb4004fa9f538b3e277.Visible = False
		__n83004576a94691e1f0394090.Visible = False
		__n023adbde4bf5e23e11fe8bea.Visible = False
		__ne2faeeee2edc54e5fb7da109.Visible = False
		__n12f9090ac16f6b54c028f07f.Visible = False
		__nbfc21d67e8deac7d65a965c4.Visible = False
		__n655013013384f349607148b1.Visible = False
		__n3d075b9dc90b8cb84bc5102c.Visible = False
		__nb6c9213494afd386982db001.Visible = False
		__n247fd8df5bb68e26fbde8a56.Visible = False
		__nb6967f69617455e8297c5a0a.Visible = False

		__n7041819f7cf5e8e41fb7875b.Visible = False
		__ne50bafbc91a37e4650032336.Visible = False
		__nd272b0e73ea7e6d22099a96f.Visible = False
		__n398dcff2d3b15db589c6057a.Visible = False
		__nbebfbb75fbad9209528c2548.Visible = False
		__nac59b716876347239a3d6573.Visible = False

		' Twenty-seven hidden elements, the largest group in the closing run.
		__n548cc5f4974c088605571606.Visible = False
		__nc84b29d3608f2e5dbf6ae8fb.Visible = False
		__na6cb568d0251f48635922826.Visible = False
		__nbe05bba43ec7534dc12f4409.Visible = False
		__na39752f89028a19601f4db1a.Visible = False
		__n8cc46e11a747f6964adbe509.Visible = False
		__n34f852d368ad7b493a6cb65e.Visible = False
		__n80360859333b2e0b98d5970c.Visible = False
		__n05ff528b71d337525ec0f8ac.Visible = False
		__nf91eadaf9603d16633e721ef.Visible = False
		__n418eab121bf872e822f0e384.Visible = False
		__ne91cbc1fc3eea6b844db6365.Visible = False
		__nd3faf6f40b57d72312aec9b9.Visible = False
		__nf3f61aedc42766a67b7a592b.Visible = False
		__n6436dcb383cb9a39d5bf0714.Visible = False
		__nb2322e9c1973c05e47ff8da7.Visible = False
		__n5517fc0b28c983b1ab868826.Visible = False
		__n2203c8d09645713b5d1a85bb.Visible = False
		__nca12917db693f5c9489c3541.Visible = False
		__n893498c02930fa2f93547dff.Visible = False
		__n305d86901b21098b3583adbf.Visible = False
		__nfe9439d169584185ddf70460.Visible = False
		__n1ba9ac46cd15b8c5ed111b47.Visible = False
		__n50f94e9e1c96c40d972abbf3.Visible = False
		__n3d5b430db975d3ed09e25251.Visible = False
		__n7e2c34add80b8c03caba258b.Visible = False
		__n4c08959b392e8a8dd3ea4d32.Visible = False

		__n6a121c51222c371236770d0e.Visible = False
		__n60c9cf1012d62e990fa9a8ac.Visible = False
		__ncbf701de79e7fc71afb61698.Visible = False
		__nc94abba31e97a08a051f710d.Visible = False

		' The last six hidden elements. The routine returns after them, leaving the form in the
		' state built up above.
		__n81f7c82a9edb000891d76afa.Visible = False
		__neab33e5bf724f8ab89a28b53.Visible = False
		__n85be87c5ab376c5b703aa64a.Visible = False
		__nd250f00af59703fdf59adc16.Visible = False
		__n43d9523c5830e187160428f5.Visible = False
		__nd114911b90c7e08c51b49b46.Visible = False

	End Sub

#End Region


End Class
